''' <summary>
''' Runs a two-problem arithmetic lesson as a step machine. ritorno picks an exercise routine from
''' esercx, and each routine picks a step from ActiveStep and a sub-step from sotto_es. On sub-step
''' 1, a step does its setup only when memorizza returns "inizio": it shows instructions and starts
''' an input handler with the expected answers. On later sub-steps it calls that same handler again.
''' Both problems follow the same order: show the text and cards, enter the data, then write, work
''' out on the grid and record three operations, and finally fill the answer cards. prep_int sets
''' the step counts and resets the counters, and inizio either draws the screen or resumes through
''' ritorno.
''' </summary>
Module Lesson46
#Region "esercizio01"
    ''' <summary>
    ''' Bicycle problem worked in three operations. The cost 524 is divided by 4 to give one quarter
    ''' (131). That quarter is multiplied by 3 to give the amount owned (393). The remainder still
    ''' needed is 524 - 393 = 131. It has 11 steps, which matches eserc(1) = 11 in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                ' The twelfth argument is True in every call of both exercises. Setup runs only
                ' when memorizza returns "inizio"; any other value leaves the step without setup.
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons8("Solve this problem using three operations. Press 'Continue' to begin.")

                        prep_rtbox.p_rtb(, 560, , 90, Color.Yellow, "probl_35", "f.i.n.e.35")
                        ' The six strings, x positions and y positions are parallel arrays. Rows
                        ' at 250, 280, 310 and 340 hold the data lines, and rows at 540 and 570
                        ' hold the two answer sentences. The colour and font arrays have one entry
                        ' each. The font size is scaled by FontScale, for example 12 × 1.5 = 18.
                        prep_tx.p_t({28}, {350, 450, 350, 350, 550, 550}, {"Cost of the bicycle = ", "Fraction of the amount of money owned = ",
                                            "Pages in the sticker album = ", "Paolo's stickers = ", "Luca has ....... euros.",
                                            "He still needs ....... euros to be able to buy the bicycle."},
                                            {1, 1, 1, 1, 1, 1}, {250, 280, 310, 340, 540, 570}, {Color.Yellow}, {Color.Black},
                                            {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                        ' Cards 3 and 4 (the album lines) are hidden, so only cards 1 and 2
                        ' receive data in step 2. Cards 5 and 6 are filled later with the answers.
                        Cards(3).Visible = False
                        Cards(4).Visible = False
                        ' Three white boxes, 35 pixels apart at y 419, 454 and 489, one for each
                        ' of the three operations the problem needs.
                        prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                        prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answers"}, 10, {Color.LightCyan})


                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                ' Later sub-steps of the intro only re-arm att_niente, so nothing is expected from
                ' the learner here.
                att_niente()
            End If

        ElseIf ActiveStep = 2 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Complete the data section by entering the number that corresponds to each piece of information.", spieg_scrivi, 2)
                        ' The expected entries "€524" and "3/4" go to cards 1 and 2 in that order.
                        ' The euro sign is part of the expected text.
                        att_scrivi_tab_t_3({"€524", "3/4"}, {1, 2}, Cards, True)
                End Select
            ElseIf sotto_es > 1 Then
                ' The continuation call has no arguments and relies on the values given in
                ' sub-step 1.
                att_scrivi_tab_t_3()
            End If

        ElseIf ActiveStep = 3 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons1("Write the first operation without the result in the white card and then press 'Enter'.")
                        ' Only the order 524:4 is accepted, with or without a trailing "=". The 1
                        ' selects the first white box.
                        att_scrivi_etich_mult_t2_3({"524:4", "524:4="}, 1, True)
                End Select

            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If

        ElseIf ActiveStep = 4 Then
            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                        ' The symbol array spells 524 : 4 =. It is parallel to the six column
                        ' values (2 to 7) and six row values (all 2). The 11 and 6 near the end
                        ' are repeated in the att_operaz_2 call below.
                        p_operaz(250, 350, 30, 30, 11, 6, {"5", "2", "4", ":", "4", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2},
                                 {2}, {4}, {2}, 18, 0)
                        ' Seven expected digits, each paired with one column value and one row
                        ' value. The three arrays must keep equal length when edited.
                        att_operaz_2({"1", "1", "2", "3", "4", "1", "0"}, {8, 2, 3, 9, 4, 10, 4}, {2, 3, 3, 2, 4, 2, 5},
                                     {0}, {"Write the result"}, {0}, 11, 6)
                End Select
            ElseIf sotto_es > 1 Then
                att_operaz_2()
            End If

        ElseIf ActiveStep = 5 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        ' 66 is 11 × 6, the two sizes passed to p_operaz for this division, so
                        ' every box that step could have used is hidden.
                        For LoopIndex = 1 To 66 : OperationBoxes(LoopIndex).visible = False : Next
                        ' The tags of the ten LineBoxes are cleared and the boxes hidden. The same
                        ' reset follows every grid step in both exercises.
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).tag = "" : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next

                        MainForm.curs.Visible = False

                        ' The finished division is written into the first answer box before the
                        ' next operation is requested.
                        AnswerBoxes(1).Text = "524 : 4 = 131"

                        p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                        ' Multiplication is accepted in either order, 131x3 or 3x131, each with or
                        ' without "=". The 2 targets the second white box.
                        att_scrivi_etich_mult_t2_3({"131x3", "131x3=", "3x131", "3x131="}, 2, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If

        ElseIf ActiveStep = 6 Then


            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                        p_operaz(270, 370, 30, 30, 6, 5, {"1", "3", "1", "x", "3", "="}, {2, 3, 4, 5, 4, 5}, {2, 2, 2, 2, 3, 3},
                                 {2}, {4}, {4}, 18, 1)
                        ' Three expected digits for 393, at columns 4, 3 and 2 on row 4. The
                        ' entries are listed from the units digit leftwards.
                        att_operaz_2({"3", "9", "3"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 6, 5, 1)

                End Select
            ElseIf sotto_es > 1 Then
                att_operaz_2()
            End If

        ElseIf ActiveStep = 7 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        ' 30 is 6 × 5, matching the sizes given to p_operaz in step 6.
                        For LoopIndex = 1 To 30 : OperationBoxes(LoopIndex).visible = False : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).tag = "" : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next
                        MainForm.curs.Visible = False
                        AnswerBoxes(2).Text = "131 x 3 = 393"

                        p_cons3("Write the third operation without the result in the third white card and then press 'Enter'.", "", 3)

                        ' Subtraction is not commutative, so only 524-393 is accepted.
                        att_scrivi_etich_mult_t2_3({"524-393", "524-393="}, 3, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If

        ElseIf ActiveStep = 8 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                        ' The eight symbols place 524 - on row 2 and 393 = on row 3, with both
                        ' numbers in columns 2 to 5.
                        p_operaz(260, 380, 30, 30, 6, 5, {"5", "2", "4", "-", "3", "9", "3", "="}, {2, 3, 4, 5, 2, 3, 4, 5},
                                 {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {3}, 18, 1)

                        ' Expected digits of 131 (524 - 393), again listed from the units column
                        ' leftwards.
                        att_operaz_2({"1", "3", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 6, 5, 1)
                End Select
            ElseIf sotto_es > 1 Then
                att_operaz_2()
            End If

        ElseIf ActiveStep = 9 Then


            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        For LoopIndex = 1 To 30 : OperationBoxes(LoopIndex).visible = False : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).tag = "" : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next
                        MainForm.curs.Visible = False
                        ' The last finished operation goes to the third answer box before the
                        ' answer cards are filled.
                        AnswerBoxes(3).Text = "524 - 393 = 131"
                        p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                        ' Card 5 expects 393, the amount Luca already has, followed by " euros.".
                        att_scrivi_etich_mezzo_t("393", Cards(5), " euros.", 7)

                End Select
            ElseIf sotto_es > 1 Then
                ' Unlike the other steps, this continuation repeats the full arguments. They must
                ' stay identical to the setup call above.
                att_scrivi_etich_mezzo_t("393", Cards(5), " euros.", 7)

            End If

        ElseIf ActiveStep = 10 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Complete the box with the second answer.", spieg_scrivi_etich_mezzo_t, 1)
                        ' The second answer, 131, goes into card 6. This call passes an extra True
                        ' that step 9 does not.
                        att_scrivi_etich_mezzo_t("131", Cards(6), " euros to be able to buy the bicycle.", 7, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("131", Cards(6), " euros to be able to buy the bicycle.", 7, True)
            End If
        ElseIf ActiveStep = 11 Then
            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons1("The problem is finished, you may proceed.")
                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If

        End If
    End Sub
#End Region
#Region "esercizio02"
    ''' <summary>
    ''' Class problem. The 276 students are divided by 12 to give 23. That result is multiplied by 5
    ''' to give 115 boys. The girls are 276 - 115 = 161. It has 10 steps, which matches eserc(2) =
    ''' 10.
    ''' </summary>
    Private Sub esercizio02()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons8("Solve this problem using three operations. Press 'Continue' to begin.")

                        prep_rtbox.p_rtb(100, 560, , 90, Color.Yellow, "probl_36", "f.i.n.e.36")
                        ' Five lines instead of six: four data rows at y 250 to 340 and a single
                        ' answer sentence at 540.
                        prep_tx.p_t({28}, {300, 300, 300, 300, 550}, {"Number of students = ", "Fraction of boys = ", "Cost of a large classroom = ",
                                            "Cost of a small classroom = ", "There are ........ girls."},
                                            {1, 1, 1, 1, 1}, {250, 280, 310, 340, 540}, {Color.Yellow}, {Color.Black},
                                            {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                        Cards(3).Visible = False
                        Cards(4).Visible = False
                        prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                        prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Data", "Operations", "Answers"}, 10, {Color.LightCyan})

                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If

        ElseIf ActiveStep = 2 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Complete the data section by writing the correct number for each item.", spieg_scrivi, 2)
                        ' Only the student count 276 and the fraction 5/12 are entered. Cards 3
                        ' and 4 with the classroom costs are hidden above.
                        att_scrivi_tab_t_3({"276", "5/12"}, {1, 2}, Cards, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3()
            End If

        ElseIf ActiveStep = 3 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons1("Write the first operation without the result in the white card and then press 'Enter'.")
                        att_scrivi_etich_mult_t2_3({"276:12", "276:12="}, 1, True)
                End Select

            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If

        ElseIf ActiveStep = 4 Then
            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                        ' Two-digit divisor here. The arrays after the symbol positions have two
                        ' entries each, unlike the single entries used for the 524 : 4 division.
                        p_operaz(230, 320, 30, 30, 11, 7, {"2", "7", "6", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7, 8},
                                 {2, 2, 2, 2, 2, 2, 2}, {2, 3}, {4, 6}, {2, 2}, 18, 0)
                        ' Eleven expected entries, including "-" marks, each with its own column
                        ' and row value. The grid size 11 × 7 must match p_operaz.
                        att_operaz_2({"2", "4", "2", "3", "-", "6", "3", "6", "3", "0", "-"},
                                     {9, 3, 2, 3, 2, 4, 10, 4, 3, 4, 3}, {2, 3, 3, 4, 4, 4, 2, 5, 5, 6, 6},
                                     {3, 9}, {"Write the result"}, {0}, 11, 7)
                End Select
            ElseIf sotto_es > 1 Then
                att_operaz_2()
            End If

        ElseIf ActiveStep = 5 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        ' 77 is 11 × 7, the sizes of the division grid in step 4.
                        For LoopIndex = 1 To 77 : OperationBoxes(LoopIndex).visible = False : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).tag = "" : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next
                        MainForm.curs.Visible = False

                        AnswerBoxes(1).Text = "276 : 12 = 23"

                        p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                        ' Both 23x5 and 5x23 are accepted, each with or without "=".
                        att_scrivi_etich_mult_t2_3({"23x5", "23x5=", "5x23", "5x23="}, 2, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If

        ElseIf ActiveStep = 6 Then


            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                        p_operaz(310, 340, 30, 30, 6, 5, {"2", "3", "x", "5", "="}, {3, 4, 5, 4, 5}, {2, 2, 2, 3, 3},
                                 {2}, {4}, {3}, 14, 1)

                        ' This step uses att_operaz_virgola instead of att_operaz_2. The
                        ' continuation below must call the same handler that was set up here. The
                        ' three digits are those of 115.
                        att_operaz_virgola({"5", "1", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 6, 5, 1)

                End Select
            ElseIf sotto_es > 1 Then
                att_operaz_virgola()
            End If

        ElseIf ActiveStep = 7 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        For LoopIndex = 1 To 30 : OperationBoxes(LoopIndex).visible = False : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).tag = "" : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next
                        MainForm.curs.Visible = False
                        AnswerBoxes(2).Text = "23 x 5 = 115"
                        p_cons3("Write the third operation without the result in the third white card and then press 'Enter'.", "", 3)
                        att_scrivi_etich_mult_t2_3({"276-115", "276-115="}, 3, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If

        ElseIf ActiveStep = 8 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                        p_operaz(300, 380, 30, 30, 6, 5, {"2", "7", "6", "-", "1", "1", "5", "="}, {2, 3, 4, 5, 2, 3, 4, 5},
                                 {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 1)

                        ' Digits of 161 (276 - 115), entered from the units column leftwards.
                        att_operaz_virgola({"1", "6", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 6, 5, 1)
                End Select
            ElseIf sotto_es > 1 Then
                att_operaz_virgola()
            End If

        ElseIf ActiveStep = 9 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        For LoopIndex = 1 To 30 : OperationBoxes(LoopIndex).visible = False : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).tag = "" : Next
                        For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next
                        MainForm.curs.Visible = False
                        AnswerBoxes(3).Text = "276 - 115 = 161"
                        p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                        ' Only one answer card (card 5) exists for this problem, so step 10 goes
                        ' straight to the closing message.
                        att_scrivi_etich_mezzo_t("161", Cards(5), " girls.", 7)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("161", Cards(5), " girls.", 7)
            End If

        ElseIf ActiveStep = 10 Then

            If sotto_es = 1 Then
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                        p_cons1("The problem is finished, you may proceed.")
                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If

        End If
    End Sub
#End Region
#Region "esercizio03"
    ''' <summary>
    ''' These routines have empty bodies. prep_int gives exercises 3 to 12 a step count of zero and
    ''' sets ult_eserc to 2, so esercx only reaches 1 and 2 through ritorno.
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

#End Region
#Region "inizio"
    ''' <summary>
    ''' If MainForm.rit is hidden, the screen is built with p_schermo. Otherwise n_intervento is
    ''' reset, everything is unloaded with scarica_tutto, and the current exercise step is shown
    ''' again through ritorno.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            ' Reset before the unload and redraw so that the resumed step starts with a zero
            ' count.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
#End Region

#Region "prep_int"
    Sub prep_int()
        ' The step counts equal the highest ActiveStep handled by each routine: 11 for esercizio01
        ' and 10 for esercizio02.
        eserc(1) = 11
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
        ' ult_eserc is the last exercise with content. ritorno subtracts esercx from it to show
        ' how many remain.
        ult_eserc = 2

        ' Exercise, step and both sub-step counters restart at 1, so the first call reaches the
        ' intro setup of esercizio01.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1

        NumberOfItems = 0
        prep_intervento()
    End Sub
#End Region

#Region "ritorno_int"
    Sub ritorno_int()
        ritorno()
    End Sub
#End Region
#Region "ritorno"
    Private Sub ritorno()
        ' Worked example: with ult_eserc 2 and esercx 1 the counter shows 1; on exercise 2 it
        ' shows 0. The integer is converted to text on assignment.
        MainForm.conta_es.text = ult_eserc - esercx

        ' esercx values outside 1 to 12 match no case, and nothing is shown.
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

#End Region

End Module
