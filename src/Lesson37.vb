''' <summary>
''' Runs a two-problem lesson in which the learner solves each word problem as a chain of written
''' operations. prep_int sets the per-exercise step counts and puts esercx, ActiveStep and the
''' sub-step counters at 1, then hands over to ScreenPreparer. inizio and ritorno_int lead into
''' ritorno, which shows how many exercises remain and calls the esercizioNN routine chosen by
''' esercx. Each exercise routine branches on the shared ActiveStep and sotto_es values: at sub-step
''' 1 it builds the step's screen once memorizza reports "inizio", and at higher sub-steps it calls
''' the step's activation routine again. Within a problem the steps go from reading, to entering
''' data, to writing each operation, to working it on a grid, to filling in the final answer.
''' </summary>
Module Lesson37

    ''' <summary>
    ''' Covers eight steps, the same as eserc(1) = 8 in prep_int. The accepted answers chain
    ''' 12x8=96, then 96dm=9.6m, then 9.6x12, which the grid works out as 115.2; that value is the
    ''' card answer.
    ''' </summary>
    Private Sub esercizio01()

        ' ActiveStep selects the step. Inside each step, sotto_es = 1 is the first pass, when the
        ' screen is built. Any larger value is a repeat visit that only calls the activation
        ' routine again, and values below 1 do nothing.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1

                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            ' The set-up below runs only when memorizza, called with its last
                            ' argument True, returns "inizio". Any other return value matches no
                            ' case, so the screen is left as it is.
                            Case "inizio"

                                Dim rt = "Solve this problem using three operations. Press 'Continue' to start."
                                Dim msg = ""
                                prep_cons.p_cons8(rt, 110, 14, 12, 9, True, msg, 3)

                                ' p_rtb receives the "probl_33" and "f.i.n.e.33" string pair;
                                ' esercizio02 makes the same call with the 34 pair and a first
                                ' argument of 100 instead of 120.
                                prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_33", "f.i.n.e.33")

                                ' The image arrays are parallel, with one entry each. x and y hold
                                ' 410 and 370, and nr2 and ingr hold the other values for that
                                ' single image. New Integer(0) {} makes nr1 a one-element array
                                ' whose only item is 0.
                                Dim nr1 = New Integer(0) {}
                                Dim x = New Integer() {410}
                                Dim y = New Integer() {370}
                                Dim ingr = New Double() {0.8}
                                Dim nr2 = New Integer() {427}
                                prep_imm.p_im2(x, y, nr2, ingr, nr1)

                                ' These four lines are addressed later through Cards in the same
                                ' 1-based order. Data entry in step 2 uses Cards(1) and Cards(2),
                                ' and step 7 completes Cards(4), the sentence that ends in "
                                ' euros.".
                                Dim testo33 = New Object() {
                                "Side length = ",
                                "Cost of the fence per metre = ",
                                "Weight of an empty jam jar = ",
                                "The cost of purchasing the fence will be ....... euros."
                                }

                                ' Arrays are matched by index. The second array (350, 350, 350,
                                ' 550) and the fourth (250, 280, 310, 540) give one value per text
                                ' line. The latter steps by 30 across the three data lines and
                                ' jumps to 540 for the answer sentence. The colour and font arrays
                                ' have a single element each.
                                prep_tx.p_t(New Integer() {28}, New Integer() {350, 350, 350, 550},
                                            testo33,
                                            New Integer() {1, 1, 1, 1},
                                            New Integer() {250, 280, 310, 540},
                                            New Color() {Color.Yellow},
                                            New Color() {Color.Black},
                                            New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)})

                                ' Cards(3) is hidden straight after the lines are built, and step
                                ' 2 expects data only for cards 1 and 2. The three white cards
                                ' prepared next sit at 419, 454 and 489, which are 35 apart, one
                                ' for each operation in steps 3 to 5. The labels "Data",
                                ' "Operations" and "Answer" use 230, 400 and 520, each just above
                                ' the region it names: 250, 419 and 540.
                                Cards(3).Visible = False

                                '-----------prepara le caselle bianche
                                prep_tx.p_t2_7(New Integer() {250}, New Integer() {30}, New Integer() {1, 1, 1}, New Integer() {419, 454, 489},
                                               New Color() {Color.White},
                                               New String() {"", "", ""}, 14)

                                'nominazione caselle operazioni
                                prep_la.p_l2_7(New Integer() {20}, New Integer() {100}, New Integer() {1, 1, 1}, New Integer() {230, 400, 520}, New String() {"Data", "Operations", "Answer"}, 10, New Color() {Color.LightCyan})

                                ' Step 1 takes no typed answer; both the first pass and repeat
                                ' visits call att_niente.
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Complete the data section by entering the number that matches each piece of information."
                                prep_cons.p_cons3(rt, prep_testo.spieg_scrivi, 2)
                                ' Each expected entry pairs with the card index at the same
                                ' position: "12dm" goes to Cards(1) and "€12" to Cards(2). The
                                ' unit and currency sign are part of each expected string.
                                attiva_scrivi.att_scrivi_tab_ucase_t_3({"12dm", "€12"}, {1, 2}, Cards, True)

                            Case Else
                        End Select
                    Case Is > 1
                        ' On repeat visits the routine gets zero placeholders instead of the
                        ' answer and card lists used at sub-step 1.
                        attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                    Case Else
                End Select

            Case 3

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim msg = "Write the first operation with the result in the first white card and then press 'Enter'."
                                prep_cons.p_cons1(msg)

                                ' Both factor orders are accepted, and here the result 96 must be
                                ' typed as well. The second argument, 1 here, then 2 and 3 in
                                ' steps 4 and 5, matches the first, second and third white card
                                ' named in each prompt.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"12x8=96", "8x12=96"}, 1, True)

                            Case Else

                        End Select
                    Case Is > 1

                        ' Unlike esercizio02, repeat visits in this exercise pass the full answer
                        ' list again rather than zeros.
                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"12x8=96", "8x12=96"}, 1, True)

                    Case Else
                End Select

            Case 4

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Write the second operation (unit conversion) in the second white card and then press 'Enter'."
                                prep_cons.p_cons3(rt, "", 3)
                                ' Dividing 96 dm by 10 gives 9.6 m. The two accepted strings
                                ' differ only by a trailing "=".
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"96dm=9.6m", "96dm=9.6m="}, 2, True)

                            Case Else
                        End Select

                    Case Is > 1

                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"96dm=9.6m", "96dm=9.6m="}, 2, True)

                    Case Else
                End Select
            Case 5

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Write the third operation in the third white card, without the result, and then press 'Enter'."
                                prep_cons.p_cons1(rt)

                                ' Four forms are accepted: 9.6x12 and 12x9.6, each with and
                                ' without a trailing "=". The result is left out because step 6
                                ' works it on the grid.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"9.6x12", "9.6x12=", "12x9.6", "12x9.6="}, 3, True)

                            Case Else
                        End Select

                    Case Is > 1

                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"9.6x12", "9.6x12=", "12x9.6", "12x9.6="}, 3, True)

                    Case Else
                End Select
            Case 6

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Work out the operation on the grid (read the explanations alongside)."
                                Dim msg = prep_testo.spieg_operaz
                                prep_cons.p_cons3(rt, msg, 1)

                                ' The operands are placed cell by cell from two parallel index
                                ' arrays. "9.", "6" and "x" go to (4,2), (5,2) and (6,2), and "1",
                                ' "2" and "=" go to (4,3), (5,3) and (6,3), so the decimal point
                                ' travels with the 9. The 7, 7 pair passed here is repeated as the
                                ' last-but-one arguments of att_operaz_virgola below.
                                prep_operaz.p_operaz(270, 340, 25, 25, 7, 7, {"9.", "6", "x", "1", "2", "="}, New Integer() {4, 5, 6, 4, 5, 6}, New Integer() {2, 2, 2, 3, 3, 3}, New Integer() {3, 2}, New Integer() {4, 6}, New Integer() {3, 4}, 12, 1)

                                ' Expected digits are listed right to left, cell by cell. (5,4)=2,
                                ' (4,4)=9 and (3,4)=1 read as 192, the 96 x 2 partial. (4,5)=6 and
                                ' (3,5)=9 read as 96, the partial for the tens digit, with "-" at
                                ' (5,5). Row 6 holds 2, 5, 1, 1 from column 5 down to 2, giving
                                ' 1152, and "." at (4,6) turns it into 115.2.
                                attiva.att_operaz_virgola(New String() {"2", "9", "1", "-", "6", "9", "2", "5", "1", "1", "."}, New Integer() {5, 4, 3, 5, 4, 3, 5, 4, 3, 2, 4}, New Integer() {4, 4, 4, 5, 5, 5, 6, 6, 6, 6, 6}, New Integer() {6}, New Object() {"Write the result"}, New Integer() {0}, 7, 7, 1)

                            Case Else

                        End Select

                    Case Is > 1
                        ' A repeat visit re-arms the grid checker with zero placeholders.
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                    Case Else
                End Select
            Case 7

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                'Cancella le operazioni inserite dall'utente ----
                                LoopIndex = 1
                                ' This hides OperationBoxes 1 to 49; 49 is 7 x 7, the grid size
                                ' given to p_operaz in step 6. Do...Loop While runs the body
                                ' before it tests, so index 1 is always handled, and the arrays
                                ' must reach index 49.
                                Do
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 49
                                LoopIndex = 1
                                ' The ten LineBoxes have their Tag cleared first and are hidden in
                                ' a separate pass that follows.
                                Do
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                MainForm.curs.Visible = False

                                ' The finished third operation, with its result, is written into
                                ' the third white card, because step 5 accepted it without the
                                ' result.
                                AnswerBoxes(3).Text = "9.6 x 12 = 115.2"

                                Dim rt As Object = "Complete the card with the answer."
                                Dim msg As Object = prep_testo.spieg_scrivi_etich_mezzo_t
                                prep_cons.p_cons3(rt, msg, 1)

                                ' The expected answer 115.2 is checked in Cards(4), with " euros."
                                ' as the suffix. The final argument is True here, while
                                ' esercizio02 passes False.
                                vecchie.att_scrivi_etich_mezzo_t("115.2", Cards(4), " euros.", 7, True)

                            Case Else

                        End Select

                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("115.2", Cards(4), " euros.", 7, True)

                    Case Else
                End Select
            Case 8

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt As Object = "The problem is finished, you may proceed."
                                prep_cons.p_cons1(rt)

                                ' This last step shows only a closing message, and both the first
                                ' pass and repeat visits call att_niente.
                                attiva.att_niente()
                            Case Else
                        End Select

                    Case Is > 1
                        attiva.att_niente()

                    Case Else
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Covers ten steps, the same as eserc(2) = 10 in prep_int. The perimeter 4.5+4.5+3.8+3.8 =
    ''' 16.6, minus 1.2 gives 15.4, and times 2.5 gives 38.5 euros. Each operation is typed without
    ''' its result, worked on a grid, and then written back in full into its white card.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Solve this problem using three operations. Press 'Continue' to begin."
                                Dim msg = ""
                                prep_cons.p_cons8(rt, 90, 14, 12, 9, True, msg, 3)

                                prep_rtbox.p_rtb(100, 560, 0, 90, Color.Yellow, "probl_34", "f.i.n.e.34")

                                Dim nr1 = New Integer(0) {}
                                Dim x = New Integer() {350}
                                Dim y = New Integer() {340}
                                Dim nr2 = New Integer() {428}
                                Dim ingr = New Double() {0.8}
                                prep_imm.p_im2(x, y, nr2, ingr, nr1)

                                Dim testo34 = New Object() {
                                "Room length = ",
                                "Room width = ",
                                "Door opening width = ",
                                "Cost of the skirting board per metre = ",
                                "The cost of purchasing the skirting board will be ....... euros."
                                }

                                ' There are five text lines. The four data lines run from 250 to
                                ' 340 in steps of 30, and the answer sentence sits at 540; step 9
                                ' completes that sentence through Cards(5). No card is hidden
                                ' here, because step 2 asks for all four data values.
                                prep_tx.p_t(New Integer() {28}, New Integer() {300, 300, 300, 300, 550},
                                            testo34,
                                            New Integer() {1, 1, 1, 1, 1},
                                            New Integer() {250, 280, 310, 340, 540},
                                            New Color() {Color.Yellow},
                                            New Color() {Color.Black},
                                            New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)})

                                '-----------prepara le caselle bianche
                                prep_tx.p_t2_7(New Integer() {250}, New Integer() {30}, New Integer() {1, 1, 1}, New Integer() {419, 454, 489},
                                               New Color() {Color.White},
                                               New String() {"", "", ""}, 14)

                                'nominazione caselle operazioni
                                prep_la.p_l2_7(New Integer() {20}, New Integer() {100}, New Integer() {1, 1, 1}, New Integer() {230, 400, 520}, New String() {"Data", "Operations", "Answers"}, 10, New Color() {Color.LightCyan})

                                attiva.att_niente()

                            Case Else

                        End Select

                    Case Is > 1
                        attiva.att_niente()
                    Case Else
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Complete the data section by entering the number that corresponds to each piece of information."
                                prep_cons.p_cons3(rt, prep_testo.spieg_scrivi, 2)
                                ' The four expected strings map to Cards(1) to Cards(4) in order,
                                ' and each includes its unit or euro sign.
                                attiva_scrivi.att_scrivi_tab_t_3({"4.5m", "3.8m", "1.2m", "€2.5"}, {1, 2, 3, 4}, Cards, True)

                            Case Else
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                    Case Else

                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Write the first operation without the result in the white card and then press 'Enter'."
                                prep_cons.p_cons1(rt)

                                ' Twelve strings are accepted: the six distinct orders of two 4.5
                                ' and two 3.8 (4! / (2! x 2!) = 6), each with and without a
                                ' trailing "=".
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"4.5+4.5+3.8+3.8", "4.5+3.8+4.5+3.8", "4.5+3.8+3.8+4.5", "3.8+3.8+4.5+4.5", "3.8+4.5+4.5+3.8", "3.8+4.5+3.8+4.5", "4.5+4.5+3.8+3.8=", "4.5+3.8+4.5+3.8=", "4.5+3.8+3.8+4.5=", "3.8+3.8+4.5+4.5=", "3.8+4.5+4.5+3.8=", "3.8+4.5+3.8+4.5="},
                                                               1, True)
                            Case Else
                        End Select
                    Case Is > 1
                        ' A repeat visit passes zero placeholders instead of the answer list.
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)
                    Case Else
                End Select

            Case 4

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Work out the operation on the grid (read the explanations at the side)."
                                Dim msg = prep_testo.spieg_operaz
                                prep_cons.p_cons3(rt, msg, 1)

                                ' Cells for 4.5 + 4.5 + 3.8 + 3.8 =. Each of rows 2 to 5 holds one
                                ' addend, split as "4." and "5" or "3." and "8" in columns 3 and
                                ' 4, with its operator in column 5. The 6, 7 pair comes back in
                                ' the att_operaz_virgola call below.
                                prep_operaz.p_operaz(310, 330, 30, 30, 6, 7, New String() {"4.", "5", "+", "4.", "5", "+", "3.", "8", "+", "3.", "8", "="},
                         {3, 4, 5, 3, 4, 5, 3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3, 4, 4, 4, 5, 5, 5},
                        New Integer() {2}, New Integer() {6}, New Integer() {3}, 14, 1)

                                ' The expected sum is listed right to left in row 6. "6" at column
                                ' 4, "6" at 3 and "1" at 2 read as 166, and "." at column 3 makes
                                ' it 16.6.
                                attiva.att_operaz_virgola(New String() {"6", "6", "1", "."}, New Integer() {4, 3, 2, 3}, New Integer() {6, 6, 6, 6}, New Integer() {0}, New Object() {"Write the result"}, New Integer() {0}, 6, 7, 1)

                            Case Else

                        End Select

                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                    Case Else
                End Select
            Case 5

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                'Cancella le operazioni inserite dall'utente ----
                                LoopIndex = 1
                                ' 42 is 6 x 7, the grid size used in step 4.
                                Do
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 42
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                MainForm.curs.Visible = False

                                ' Step 3 accepted the sum without its result, so the complete line
                                ' with 16.6 is written into the first white card here.
                                AnswerBoxes(1).Text = "4.5+4.5+3.8+3.8=16.6"

                                Dim rt = "Write the second operation in the second white box without the result and then press 'Enter'."
                                prep_cons.p_cons3(rt, "", 3)

                                ' Only this order, 16.6-1.2, is accepted, with or without a
                                ' trailing "=".
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"16.6-1.2", "16.6-1.2="},
                                                               2, True)
                            Case Else
                        End Select

                    Case Is > 1

                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                    Case Else
                End Select
            Case 6

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Work out the operation on the grid paper (read the explanations on the side)."
                                Dim msg = prep_testo.spieg_operaz
                                prep_cons.p_cons3(rt, msg, 1)

                                ' Cells for 16.6 - 1.2 =. "1", "6.", "6" and "-" fill row 2 at
                                ' columns 2 to 5, and "1.", "2" and "=" fill row 3 at columns 3 to
                                ' 5. This lines up both tenths digits, 6 and 2, in column 4.
                                prep_operaz.p_operaz(310, 340, 30, 30, 6, 5, New String() {"1", "6.", "6", "-", "1.", "2", "="},
                         New Integer() {2, 3, 4, 5, 3, 4, 5}, New Integer() {2, 2, 2, 2, 3, 3, 3},
                        New Integer() {2}, New Integer() {4}, New Integer() {4}, 14, 1)

                                ' The expected difference is in row 4. 4, 5 and 1 from column 4
                                ' down to 2 read as 154, and "." at column 3 gives 15.4. The 6, 5
                                ' pair repeats the one passed to p_operaz.
                                attiva.att_operaz_virgola(New String() {"4", "5", "1", "."}, New Integer() {4, 3, 2, 3}, New Integer() {4, 4, 4, 4}, New Integer() {0}, New Object() {"Write the result"}, New Integer() {0}, 6, 5, 1)

                            Case Else

                        End Select

                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                    Case Else
                End Select
            Case 7

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                'Cancella le operazioni inserite dall'utente ----
                                LoopIndex = 1
                                ' 30 is 6 x 5, the grid size used in step 6.
                                Do
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 30
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                MainForm.curs.Visible = False

                                ' The finished subtraction, with its result 15.4, goes into the
                                ' second white card.
                                AnswerBoxes(2).Text = "16.6 - 1.2 = 15.4"

                                Dim rt = "Write the third operation without the result in the third white card and then press 'Enter'."
                                prep_cons.p_cons3(rt, "", 3)

                                ' Both factor orders are accepted, each with and without a
                                ' trailing "=".
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"15.4x2.5", "15.4x2.5=", "2.5x15.4", "2.5x15.4="},
                                                               3, True)

                            Case Else

                        End Select

                    Case Is > 1

                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                    Case Else
                End Select
            Case 8

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt = "Work out the operation on the grid paper (read the explanations beside it)."
                                Dim msg = prep_testo.spieg_operaz
                                prep_cons.p_cons3(rt, msg, 1)

                                ' Cells for 15.4 x 2.5 =. Row 2 holds "1", "5.", "4" and "x" at
                                ' columns 3 to 6, and row 3 holds "2.", "5" and "=" at columns 4
                                ' to 6.
                                prep_operaz.p_operaz(310, 350, 30, 30, 7, 7, New String() {"1", "5.", "4", "x", "2.", "5", "="},
                         New Integer() {3, 4, 5, 6, 4, 5, 6}, New Integer() {2, 2, 2, 2, 3, 3, 3},
                        New Integer() {3, 2}, New Integer() {4, 6}, New Integer() {4, 4}, 14, 1)

                                ' Row 4 reads 770 from 0, 7, 7 at columns 5 to 3, the 154 x 5
                                ' partial. Row 5 reads 308 from 8, 0, 3 at columns 4 to 2, the 154
                                ' x 2 partial shifted one place, with "-" at (5,5). Row 6 reads
                                ' 3850 from 0, 5, 8, 3 at columns 5 to 2, since 770 + 3080 = 3850.
                                ' The "." at (3,6) makes that 38.50, which is 38.5.
                                attiva.att_operaz_virgola(New String() {"0", "7", "7", "-", "8", "0", "3", "0", "5", "8", "3", "."}, New Integer() {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2, 3}, New Integer() {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}, New Integer() {7}, New Object() {"Write the result"}, New Integer() {0}, 7, 7, 1)

                            Case Else

                        End Select

                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                    Case Else
                End Select
            Case 9

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                'Cancella le operazioni inserite dall'utente ----
                                LoopIndex = 1
                                ' 49 is 7 x 7, the grid size used in step 8.
                                Do
                                    OperationBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 49
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).tag = ""
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                LoopIndex = 1
                                Do
                                    LineBoxes(LoopIndex).visible = False
                                    LoopIndex = LoopIndex + 1
                                Loop While LoopIndex <= 10
                                MainForm.curs.Visible = False

                                ' The finished multiplication, with its result, goes into the
                                ' third white card.
                                AnswerBoxes(3).Text = "15.4 x 2.5 = 38.5"

                                Dim rt As Object = "Complete the card with the answer."
                                Dim msg As Object = prep_testo.spieg_scrivi_etich_mezzo_t
                                prep_cons.p_cons3(rt, msg, 1)

                                ' The expected answer 38.5 is checked in Cards(5), the answer
                                ' sentence, with " euros." as the suffix.
                                vecchie.att_scrivi_etich_mezzo_t("38.5", Cards(5), " euros.", 7, False)

                            Case Else

                        End Select

                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("38.5", Cards(5), " euros.", 7, False)

                    Case Else
                End Select
            Case 10

                Select Case sotto_es
                    Case 1
                        'controllo se l'utente risponde correttamente
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim rt As Object = "The problem is finished, you may proceed."
                                prep_cons.p_cons1(rt)

                                ' This last step shows only a closing message, and both the first
                                ' pass and repeat visits call att_niente.
                                attiva.att_niente()
                            Case Else
                        End Select

                    Case Is > 1
                        attiva.att_niente()

                    Case Else
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 3 to 18 have no steps. prep_int gives each of them a count of 0, and ult_eserc is
    ''' 2.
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
    Private Sub esercizio13()
    End Sub
    Private Sub esercizio14()
    End Sub
    Private Sub esercizio15()
    End Sub
    Private Sub esercizio16()
    End Sub
    Private Sub esercizio17()
    End Sub
    Private Sub esercizio18()
    End Sub

    ''' <summary>
    ''' If MainForm.rit is hidden, the screen is prepared from the start. If it is shown,
    ''' n_intervento is reset to 0 and ExerciseGenerator.scarica_tutto runs before ritorno re-enters
    ''' the current exercise.
    ''' </summary>
    Public Sub inizio()

        Select Case MainForm.rit.Visible
            Case False
                'Inizio
                ScreenPreparer.p_schermo()
            Case True
                'Se sceglie un altro capitolo manda a capo
                n_intervento = 0
                ExerciseGenerator.scarica_tutto()
                ritorno()
        End Select

    End Sub
    Public Sub prep_int()

#Region "preimpostazioni"
        ' eserc(1) = 8 and eserc(2) = 10 equal the number of ActiveStep cases in esercizio01 and
        ' esercizio02. Entries 3 to 18 are 0, matching their empty routines.
        eserc(1) = 8
        eserc(2) = 10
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
        eserc(13) = 0
        eserc(14) = 0
        eserc(15) = 0
        eserc(16) = 0
        eserc(17) = 0
        eserc(18) = 0
        ' ritorno subtracts esercx from ult_eserc to get the count shown in conta_es.
        ult_eserc = 2

        ' Every position counter starts at 1, so the first call to ritorno lands on esercizio01,
        ' step 1, sub-step 1. These values are in place before ScreenPreparer.prep_intervento
        ' runs.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0

#End Region

        ScreenPreparer.prep_intervento()

    End Sub
    ''' <summary>
    ''' This is a public entry point that forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Updates the exercise counter and then dispatches on esercx. With ult_eserc = 2, conta_es
    ''' shows 1 on exercise 1 and 0 on exercise 2. An esercx outside 1 to 18 matches no case, so no
    ''' exercise routine runs.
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

            Case 13
                esercizio13()

            Case 14
                esercizio14()

            Case 15
                esercizio15()

            Case 16
                esercizio16()

            Case 17
                esercizio17()

            Case 18
                esercizio18()

        End Select
    End Sub

End Module
