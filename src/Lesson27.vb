''' <summary>
''' Runs a lesson of guided word problems, each split into numbered steps that a shared dispatcher
''' replays. prep_int sets how many steps each exercise has (10 and 9 for the two populated ones),
''' resets ActiveStep and the sub-step counters to 1, and hands off to the screen preparer. inizio
''' and ritorno_int come back in through ritorno, which updates the remaining-exercise counter and
''' calls the esercizio routine chosen by esercx. Inside an exercise, ActiveStep picks the step and
''' sotto_es the sub-step. On sub-step 1, once memorizza returns "inizio", the step draws its prompt
''' and widgets and arms the expected answers; later sub-steps either call the same activation
''' routine with zero placeholders or repeat the call. Each problem follows one fixed order: show
''' the cards, fill in the data, write each operation and work it on the digit grid, clear the grid
''' and record the finished operation, then complete the answer lines.
''' </summary>
Module Lesson27
    ''' <summary>
    ''' First problem, a truck carrying sand, worked as 128 - 45 = 83 q per trip, then 83 x 24 =
    ''' 1992 q over 24 trips, then 1992 q = 199.2 t. Its ten steps match eserc(1) = 10 in prep_int,
    ''' so adding or removing a Case here means changing that count too.
    ''' </summary>
    Private Sub esercizio01()

        Select Case ActiveStep
            Case 1 'CARD COL LIBRO, PRIMA PAGINA
                Select Case sotto_es
                    Case 1
                        ' The step's screen is built only when memorizza returns "inizio"; for any
                        ' other value nothing in this step runs.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this three‑step problem. Press 'Continue' to begin.", 90, 14, 12, 9, True, "", 3)
                                p_rtb(120, 560, 0, 90, Color.Yellow, "probl_24", "f.i.n.e.24")
                                ' Five label texts share parallel arrays of x and y. The data
                                ' lines sit at x 350, y 250 to 310, and the two answer lines at x
                                ' 550, y 540 and 570. The fourth and fifth texts end with the same
                                ' suffixes that steps 8 and 9 fill in.
                                p_t({28}, {350, 350, 350, 550, 550}, {"Gross weight of the truck =  ", "Weight of the truck = ", "Trips = ", "On each trip the truck carries ....... q of sand.", "In 24 trips the truck carries ....... t of sand."}, {1, 1, 1, 1, 1}, {250, 280, 310, 540, 570}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                                ' Three white boxes at y 419, 454 and 489, one per operation; the
                                ' writing steps later pass 1, 2 and 3 in that order.
                                p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                                ' Each heading sits just above its region: Data at 230 over the
                                ' data lines from 250, Operations at 400 over the white boxes from
                                ' 419, and Answers at 520 over the answer lines from 540.
                                prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answers"}, 10, {Color.LightCyan})
                                attiva.att_niente()

                        End Select

                    Case > 1
                        attiva.att_niente()


                End Select

            Case 2 'PRIMA RIGA CARD BLU
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the data section by writing the number related to that item.", prep_testo.spieg_scrivi, 2)
                                ' The three expected values follow the order of the data labels
                                ' (gross weight, truck weight, trips), with units typed as the
                                ' student must enter them, so 128 q is expected as "128q".
                                attiva_scrivi.att_scrivi_tab_t_3({"128q", "45q", "24"}, {1, 2, 3, 4}, Cards, True)

                        End Select
                    Case > 1
                        ' Later sub-steps pass zeros in place of the arrays; the writing and grid
                        ' steps that follow use the same pattern.
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

            Case 3 'PRIMO OPERAZIONE CARD BIANCO
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)

                            Case "inizio"

                                p_cons1("Write the first operation without the result on the white card, then press 'Enter'.")

                                ' Two accepted spellings are listed, one without and one with a
                                ' trailing equals sign; the 1 selects the first white box.
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"128-45", "128-45="}, 1)

                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)

                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)

                            Case "inizio"

                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                ' The operands are laid out by parallel arrays: op gives each
                                ' symbol, and col and rig give its cell. 128 fills columns 2 to 4
                                ' of row 2, 45 sits right-aligned under it in columns 3 and 4, and
                                ' the sign and the equals go in column 5.
                                Dim op = {"1", "2", "8", "-", "4", "5", "="}
                                Dim col = {2, 3, 4, 5, 3, 4, 5}
                                Dim rig = {2, 2, 2, 2, 3, 3, 3}
                                ' seg, p_op and p_col have one entry each for this subtraction;
                                ' the multiplication steps pass two of each.
                                Dim seg = {2}
                                Dim p_op = {4}
                                Dim p_col = {3}
                                Dim tipo_c = 1
                                Dim t_f
                                Dim r_f
                                Dim dim_f = 18

                                ' t_f and r_f are each one more than the highest column and row
                                ' the grid uses. Here columns reach 5 and rows reach 4 (the result
                                ' row), giving 6 and 5.
                                t_f = 6
                                r_f = 5
                                p_operaz(310, 340, 30, 30, t_f, r_f, op, col, rig, seg, p_op, p_col, dim_f, tipo_c)
                                ' The expected result digits are listed from the units column
                                ' leftward: 83 puts 3 at column 4 and 8 at column 3, both in row 4
                                ' under 128 and 45. The fourth argument is 0 here, while the
                                ' multiplication steps pass the number of entries in their
                                ' partial-product rows.
                                attiva.att_operaz_2({"3", "8"}, {4, 3}, {4, 4}, {0}, {"Write the result"}, {0}, t_f, r_f, tipo_c)
                        End Select
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 5

                'la parte che condivide operazione
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)

                            Case "inizio"
                                ' This clears the previous grid before the next operation. The 30
                                ' boxes hidden equal t_f x r_f = 6 x 5 from step 4, so a larger
                                ' grid there needs a larger bound here.
                                For LoopIndex = 1 To 30
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).tag = ""
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The finished subtraction with its result goes into the first
                                ' white box, since the grid that showed it has just been hidden.
                                AnswerBoxes(1).Text = "128 - 45 = 83"
                                p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' The second operation multiplies the step 4 result, 83, by the 24
                                ' trips; the 2 selects the second white box.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"83x24", "83x24="}, 2, True)

                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 6
                'la parte che condivide operazione
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)

                            Case "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                ' 83 sits in columns 4 and 5 of row 2 and 24 in the same columns
                                ' of row 3, with the times sign and the equals in column 6.
                                Dim op = {"8", "3", "x", "2", "4", "="}
                                Dim col = {4, 5, 6, 4, 5, 6}
                                Dim rig = {2, 2, 2, 3, 3, 3}
                                Dim seg = {3, 2}
                                Dim p_op = {4, 6}
                                Dim p_col = {3, 4}
                                Dim tipo_c = 1
                                Dim t_f
                                Dim r_f
                                Dim dim_f = 18

                                ' Columns reach 6 and rows reach 6 (the sum row), so the grid is 7
                                ' by 7.
                                t_f = 7
                                r_f = 7
                                p_operaz(310, 320, 30, 30, t_f, r_f, op, col, rig, seg, p_op, p_col, dim_f, tipo_c)
                                ' The expected cells span three rows, each listed right to left.
                                ' Row 4 holds 83 x 4 = 332 in columns 5 to 3, row 5 holds 83 x 2 =
                                ' 166 shifted one column left with "-" in the units column, and
                                ' row 6 holds the sum 1992 in columns 5 to 2. The 7 equals the
                                ' entries in rows 4 and 5 (3 + 4) before the sum row begins.
                                attiva.att_operaz_2({"2", "3", "3", "-", "6", "6", "1", "2", "9", "9", "1"}, {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2}, {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6}, {7}, {"Write the result"}, {0}, t_f, r_f, tipo_c)

                        End Select
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select


            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 49 matches the 7 x 7 grid of step 6, so every one of its boxes
                                ' is hidden.
                                For LoopIndex = 1 To 49
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).tag = ""
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The multiplication is recorded in the second white box once its
                                ' grid is cleared.
                                AnswerBoxes(2).Text = "83 x 24 = 1992"
                                p_cons3("Write the third operation (equivalence) on the third white card, then press 'Enter'.", "", 3)
                                ' Both accepted forms are the same string here; 1992 q becomes
                                ' 199.2 t because a tonne is 10 quintals.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"1992q=199.2t", "1992q=199.2t"}, 3, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                ' 83 goes into Cards(4), and the suffix " q of sand." matches the
                                ' end of the fourth text set up in step 1. Sub-steps after the
                                ' first repeat this same call instead of passing zeros.
                                att_scrivi_etich_mezzo_t("83", Cards(4), " q of sand.", 7, False)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("83", Cards(4), " q of sand.", 7, False)

                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the box with the second answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                ' 199.2, from the equivalence in step 7, goes into Cards(5), whose
                                ' text in step 1 ends with " t of sand.".
                                att_scrivi_etich_mezzo_t("199.2", Cards(5), " t of sand.", 7, False)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("199.2", Cards(5), " t of sand.", 7, False)

                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons1("The problem is finished, you may proceed.")
                                attiva.att_niente()
                        End Select
                    Case > 1
                        attiva.att_niente()

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Second problem, a freight train of 16 wagons, worked as 24500 - 8200 = 16300 kg per wagon,
    ''' then 16300 x 16 = 260800 kg, then 260800 kg = 2608 q. It has nine steps, matching eserc(2) =
    ''' 9, and one answer line instead of two.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1 'CARD COL LIBRO, PRIMA PAGINA
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this three‑step problem. Press 'Continue' to begin.", 90, 14, 12, 9, True, "", 3)
                                p_rtb(120, 560, 0, 90, Color.Yellow, "probl_25", "f.i.n.e.25")
                                ' There are only four labels here: three data lines at y 250 to
                                ' 310 and one answer line at 540, which step 8 completes.
                                p_t({28}, {350, 350, 350, 550}, {"Wagons = ", "Gross weight of the wagon =  ", "Tare of the wagon = ", "The freight train carries ....... q of apples."}, {1, 1, 1, 1}, {250, 280, 310, 540}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})

                                p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                                prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answers"}, 10, {Color.LightCyan})

                                attiva.att_niente()

                        End Select
                    Case > 1
                        attiva.att_niente()

                End Select

            Case 2 'PRIMA RIGA CARD BLU
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Complete the data section by writing the number related to that item.", prep_testo.spieg_scrivi, 2)
                                ' The expected values follow the label order (wagons, gross
                                ' weight, tare), so the kilogram unit is typed on the two weights
                                ' but not on the wagon count.
                                attiva_scrivi.att_scrivi_tab_t_3({"16", "24500kg", "8200kg"}, {1, 2, 3, 4}, Cards, True)

                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
            Case 3 'PRIMO OPERAZIONE CARD BIANCO
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons1("Write the first operation without the result on the white card and then press 'Enter'.")
                                attiva_scrivi.att_scrivi_etich_mult_t2_2({"24500-8200", "24500-8200="}, 1)

                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)

                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                ' 24500 fills columns 2 to 6 of row 2 and 8200 fills columns 3 to
                                ' 6 of row 3, with the sign and the equals in column 7.
                                Dim op = {"2", "4", "5", "0", "0", "-", "8", "2", "0", "0", "="}
                                Dim col = {2, 3, 4, 5, 6, 7, 3, 4, 5, 6, 7}
                                Dim rig = {2, 2, 2, 2, 2, 2, 3, 3, 3, 3, 3}
                                Dim seg = {2}
                                Dim p_op = {4}
                                Dim p_col = {6}
                                Dim tipo_c = 1
                                Dim t_f
                                Dim r_f
                                Dim dim_f = 18

                                ' Columns reach 7 and rows reach 4, so the grid is 8 by 5.
                                t_f = 8
                                r_f = 5
                                p_operaz(310, 340, 30, 30, t_f, r_f, op, col, rig, seg, p_op, p_col, dim_f, tipo_c)
                                ' 16300 is listed from the units column leftward in row 4, columns
                                ' 6 down to 2.
                                attiva.att_operaz_2({"0", "0", "3", "6", "1"}, {6, 5, 4, 3, 2}, {4, 4, 4, 4, 4}, {0}, {"Write the result"}, {0}, t_f, r_f, tipo_c)

                        End Select
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select
            Case 5
                'la parte che condivide operazione
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 40 equals the 8 x 5 grid of step 4.
                                For LoopIndex = 1 To 40
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).tag = ""
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                MainForm.curs.Visible = False
                                AnswerBoxes(1).Text = "24500 - 8200 = 16300"
                                p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' This multiplies the net weight per wagon, 16300 kg, by the 16
                                ' wagons.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"16300x16", "16300x16="}, 2, True)
                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 6
                'la parte che condivide operazione
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Do the operation on the grid (read the explanations beside it).", prep_testo.spieg_operaz, 1)
                                ' 16300 occupies columns 3 to 7 of row 2 and 16 occupies columns 6
                                ' and 7 of row 3; the sign and the equals go in column 8.
                                Dim op = {"1", "6", "3", "0", "0", "x", "1", "6", "="}
                                Dim col = {3, 4, 5, 6, 7, 8, 6, 7, 8}
                                Dim rig = {2, 2, 2, 2, 2, 2, 3, 3, 3}
                                Dim seg = {3, 2}
                                Dim p_op = {4, 6}
                                Dim p_col = {5, 6}
                                Dim tipo_c = 1
                                Dim t_f
                                Dim r_f
                                Dim dim_f = 18
                                ' Columns reach 8 and rows reach 6, giving a 9 by 7 grid.
                                t_f = 9
                                r_f = 7
                                p_operaz(310, 320, 30, 30, t_f, r_f, op, col, rig, seg, p_op, p_col, dim_f, tipo_c)
                                ' Row 4 holds 16300 x 6 = 97800 in columns 7 to 3, and row 5 holds
                                ' 16300 x 1 = 16300 shifted left with "-" in the units column. Row
                                ' 6 holds 260800 in columns 7 to 2. The 11 counts the entries in
                                ' rows 4 and 5 (5 + 6).
                                attiva.att_operaz_2({"0", "0", "8", "7", "9", "-", "0", "0", "3", "6", "1", "0", "0", "8", "0", "6", "2"}, {7, 6, 5, 4, 3, 7, 6, 5, 4, 3, 2, 7, 6, 5, 4, 3, 2}, {4, 4, 4, 4, 4, 5, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}, {11}, {"Write the result"}, {0}, t_f, r_f, tipo_c)


                        End Select
                    Case > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' 63 equals the 9 x 7 grid of step 6.
                                For LoopIndex = 1 To 63
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).tag = ""
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                MainForm.curs.Visible = False
                                AnswerBoxes(2).Text = "16300 x 16 = 260800"

                                p_cons3("Write the third operation (equivalence) on the third white card, then press 'Enter'.", "", 3)
                                ' 260800 kg is 2608 q because a quintal is 100 kg; both accepted
                                ' forms are identical.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"260800kg=2608q", "260800kg=2608q"}, 3, True)


                        End Select
                    Case > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Complete the card with the answer.", prep_testo.spieg_scrivi_etich_mezzo_t, 1)
                                ' The only answer line takes 2608, and its text ends in " q of
                                ' apples.".
                                att_scrivi_etich_mezzo_t("2608", Cards(4), " q of apples.", 7, False)

                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("2608", Cards(4), " q of apples.", 7, False)

                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' This is the last step, matching eserc(2) = 9.
                                p_cons1("The problem is finished, you may proceed.")
                                attiva.att_niente()

                        End Select
                    Case > 1
                        attiva.att_niente()

                End Select

        End Select

    End Sub


    ''' <summary>
    ''' Exercises 3 to 12 have no statements. prep_int gives each a step count of 0 and sets
    ''' ult_eserc to 2, so the counter in ritorno reaches 0 on exercise 2.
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
    ''' The branch is chosen by MainForm.rit.Visible. When it is hidden, the screen is prepared.
    ''' When it is visible, n_intervento is reset to 0, scarica_tutto runs, and the current step is
    ''' redrawn through ritorno.
    ''' </summary>
    Public Sub inizio()
        Dim normale As Boolean
        normale = True
        Select Case MainForm.rit.Visible
            Case False
                ScreenPreparer.p_schermo()

            ' normale always holds True here, so this branch is the True case of the Boolean
            ' Select.
            Case normale
                n_intervento = 0

                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' This sets the lesson's starting state before ScreenPreparer.prep_intervento runs. eserc
    ''' holds how many steps each exercise has, matching the Cases in esercizio01 and esercizio02.
    ''' esercx, ActiveStep, sotto_es and sotto_sotto_es all restart at 1 and NumberOfItems at 0.
    ''' </summary>
    Public Sub prep_int()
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
        ' ult_eserc marks the last exercise that has steps; ritorno subtracts esercx from it for
        ' the counter.
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry that redraws the current step through the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()

    End Sub
    ''' <summary>
    ''' This dispatches to the exercise selected by esercx; the called routine then picks its own
    ''' step from ActiveStep and sotto_es.
    ''' </summary>
    Private Sub ritorno()

        ' This shows how many exercises remain after the current one: with ult_eserc = 2, exercise
        ' 1 shows 1 and exercise 2 shows 0. The integer difference is converted to text on
        ' assignment.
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
