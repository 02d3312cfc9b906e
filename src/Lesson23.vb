''' <summary>
''' Runs a two-exercise lesson on adding and subtracting with zero, built on 0–4 tables and a single
''' yellow answer card. inizio either builds the screen or, when MainForm.rit is visible, resets and
''' unloads everything and calls ritorno. ritorno updates the remaining-exercise counter and hands
''' control to the routine chosen by esercx. Each exercise routine branches on the shared ActiveStep
''' and then on sotto_es, so one routine serves every step and every sub-step. prep_int must run
''' first: it seeds exercise 1, step 1, sub-step 1 before prep_intervento.
''' </summary>
Module Lesson23
    ''' <summary>
    ''' Seven steps on addition with zero: fill a 0–4 addition table, click the zero results, count
    ''' them, and answer three questions typed into one card. The seven cases match eserc(1) = 7 set
    ''' in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1

                ' Only sub-step 1 builds controls; any higher sub-step calls the step's checking
                ' routine with zeros instead of new answer and index arrays.
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza returns "inizio", so the table and card
                        ' are not rebuilt unless that value comes back.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Complete this addition table.", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            ' Header row of six cells with the operator sign and the column
                            ' operands 0–4; the next call adds a column of the five row operands.
                            p_tab_l2(30, 150, 6, 1, 80, 35, Color.Cyan, {"+", "0", "1", "2", "3", "4"}, Color.Red, {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            p_tab_l2(30, 184, 1, 5, 80, 35, Color.Cyan, {"0", "1", "2", "3", "4"}, Color.Red, {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            ' Creates 25 empty yellow boxes, t4_t(1) to t4_t(25), filled row by
                            ' row in a 5 × 5 grid; later steps address them by these indexes.
                            p_tab_t4(109, 184, 5, 5, 80, 35, Color.Yellow, {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, Color.Red, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' The bound 25 must match the number of boxes created by p_tab_t4 just
                            ' above.
                            For LoopIndex = 1 To 25
                                t4_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next

                            ' The strings are paired by position with the box indexes in the
                            ' second array: box k sits in row (k−1)\5 and column (k−1) Mod 5. For
                            ' example, box 8 is row 1, column 2, and its entry is "3" because 1 +
                            ' 2 = 3.
                            att_scrivi_tab_t_3b({"0", "1", "2", "3", "4", "1", "2", "3", "4", "5", "2", "3", "4", "5", "6", "3", "4", "5", "6", "7", "4", "5", "6", "7", "8"},
                                                {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25},
                                                t4_t, True)

                        End If
                    ' Covers every sub-step after the first.
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Click on the boxes where the result is equal to zero.", 110, 16, 12, 1, True, "", 3)
                            ' Only box 1 (row 0, column 0, that is 0 + 0) holds a zero in the
                            ' addition table, so it is the only index passed. This step passes ""
                            ' as the explanation argument, unlike the typing steps.
                            att_risposte_t4({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_t4(0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Builds on the zero count from step 2: the single zero box gives the
                            ' answer "1".
                            p_cons8("How many boxes are colored green, that is, where the result is zero? (Write the number in the yellow card.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            '     y    x    eti   dimens  colore      col fondo col carat
                            p_t8({40}, {200}, {""}, {200}, {500}, {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' Brings the new card in front of other controls; the loop bound 1
                            ' matches the one card p_t8 creates.
                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).bringtofront()
                            Next

                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next

                            ' t8_t(1) is the card created by p_t8 just above, and "1" is its only
                            ' accepted entry.
                            att_scrivi_tab_t_3({"1"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Write in the yellow card the addition whose result is zero.", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            ' Reuses the card created in step 3, so this step relies on step 3
                            ' having run first. Clearing it and restoring yellow gives each
                            ' question an empty yellow card, whatever the previous step left
                            ' there.
                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            ' The expected text is the whole equation with no spaces, "0+0=0".
                            att_scrivi_tab_t_3({"0+0=0"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Are you able to write other additions with result zero? (Write yes or no in the card.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            ' "no" because 0 + 0 is the only pair of natural numbers whose sum is
                            ' zero, matching the single green box.
                            att_scrivi_tab_t_3({"no"}, {1}, t8_t, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("When I add zero to a number, is the result greater, equal, or smaller than that number? (Write the answer in the card.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            ' In this table any number plus zero equals itself, for example 3 + 0
                            ' = 3, hence "equal".
                            att_scrivi_tab_t_3({"equal"}, {1}, t8_t, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("When I add any other number to a natural number, is the result greater, equal, or smaller than that number? (Write the answer in the card.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            ' Adding any number other than zero always gives a larger result, for
                            ' example 2 + 1 = 3.
                            att_scrivi_tab_t_3({"greater"}, {1}, t8_t, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Seven steps on subtraction, built the same way as esercizio01: row operand minus column
    ''' operand, with a dash where the subtrahend is larger. The seven cases match eserc(2) = 7.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1

                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Complete this subtraction table by placing a dash '-' where the subtraction cannot be performed.", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            p_tab_l2(30, 150, 6, 1, 80, 35, Color.Cyan, {"-", "0", "1", "2", "3", "4"}, Color.Red, {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            p_tab_l2(30, 184, 1, 5, 80, 35, Color.Cyan, {"0", "1", "2", "3", "4"}, Color.Red, {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            p_tab_t4(109, 184, 5, 5, 80, 35, Color.Yellow, {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, Color.Red, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            For LoopIndex = 1 To 25
                                t4_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next

                            ' Entry k is (row − column) with row = (k−1)\5 and column = (k−1) Mod
                            ' 5, or "-" when column > row. For example, box 2 is 0 − 1, so "-";
                            ' box 16 is 3 − 0, so "3".
                            att_scrivi_tab_t_3b({"0", "-", "-", "-", "-", "1", "0", "-", "-", "-", "2", "1", "0", "-", "-", "3", "2", "1", "0", "-", "4", "3", "2", "1", "0"},
                                                {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25},
                                                t4_t, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select

            Case 2

                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Click on the boxes where the result is equal to zero.", 110, 16, 12, 1, True, "", 3)
                            ' Zeros lie on the diagonal where row equals column, at indexes 6r +
                            ' 1: 1, 7, 13, 19 and 25.
                            att_risposte_t4({1, 7, 13, 19, 25}, True)
                        End If
                    Case Is > 1
                        att_risposte_t4(0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The yellow card is created again here because esercizio02 starts its
                            ' own screen; steps 4–7 reuse t8_t(1) from this step.
                            p_cons8("How many boxes are colored green, that is, where the result is zero? (Write the number in the yellow card.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            '     y    x    eti   dimens  colore      col fondo col carat
                            p_t8({40}, {200}, {""}, {200}, {500}, {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).bringtofront()
                            Next

                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next

                            ' "5" is the number of diagonal indexes passed to att_risposte_t4 in
                            ' step 2.
                            att_scrivi_tab_t_3({"5"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Would you be able to write other subtractions with result zero? (Write yes or no in the card.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            ' Any number minus itself is zero, so further subtractions with result
                            ' zero can be written, for example 7 − 7.
                            att_scrivi_tab_t_3({"yes"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Of the three listed choices, only "infinite" is accepted, since n −
                            ' n = 0 holds for every n.
                            p_cons8("How many subtractions with result zero can be written? (10 - many - infinite)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)


                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            att_scrivi_tab_t_3({"infinite"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("When I subtract zero from a number, is the result greater, equal, or smaller than that number? (Write the answer in the card.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            ' Any number minus zero equals itself, for example 4 − 0 = 4, hence
                            ' "equal".
                            att_scrivi_tab_t_3({"equal"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Look at the table. Have you always been able to perform the subtraction? (yes, no)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)

                            With t8_t(1)
                                .Text = ""
                                .BackColor = Color.Yellow
                            End With

                            ' The dashes in the table show pairs where the subtraction cannot be
                            ' done, for example 0 − 1, hence "no".
                            att_scrivi_tab_t_3({"no"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercises 3 to 12 have empty bodies; ritorno can still dispatch to them, and the call then
    ''' does nothing.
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
    ''' Chooses between first entry and return based on whether MainForm.rit is visible.
    ''' </summary>
    Public Sub inizio()
        ' When the return control is hidden, only the screen is prepared.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()

            Case True
                ' When it is visible, n_intervento is reset and all loaded controls are unloaded
                ' before ritorno rebuilds the current exercise from the shared state.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Seeds the lesson state, then hands off to prep_intervento; the assignments must come first
    ''' so that prep_intervento sees them.
    ''' </summary>
    Public Sub prep_int()
        ' Exercises 1 and 2 are given 7, matching the seven ActiveStep cases each of them handles;
        ' exercises 3 to 12 are given 0, matching their empty routines.
        eserc(1) = 7 : eserc(2) = 7 : eserc(3) = 0 : eserc(4) = 0
        eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0
        eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0

        ' ult_eserc is the last exercise number and is used by ritorno to compute how many
        ' exercises remain.
        ult_eserc = 2
        esercx = 1
        ' Starts at step 1, sub-step 1 and sub-sub-step 1, so the first setup branch in
        ' esercizio01 is the one reached.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1

        ' NumberOfItems is cleared before prep_intervento runs.
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point for the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Shows the remaining-exercise count and runs the current exercise at its current ActiveStep
    ''' and sotto_es.
    ''' </summary>
    Private Sub ritorno()

        ' Worked example with ult_eserc = 2: during exercise 1 the counter shows 1, and during
        ' exercise 2 it shows 0. The integer result is converted implicitly to text.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Any esercx outside 1–12 matches no case, and nothing runs.
        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()
            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                Call esercizio11()
            Case 12
                Call esercizio12()
        End Select

    End Sub


End Module
