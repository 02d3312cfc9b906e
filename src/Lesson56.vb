''' <summary>
''' Runs the lesson's two worked word problems as step-by-step exercises, which ritorno selects by
''' esercx and which are driven by the shared counters ActiveStep and sotto_es. Each exercise
''' routine branches first on ActiveStep and then on sotto_es. At sub-step 1 it calls memorizza, and
''' only when that returns "inizio" it draws the step's screen and starts an att_ routine that takes
''' the learner's input. At later sub-steps it calls the att_ routine again without drawing
''' anything. The first problem multiplies 36 by 24 and then multiplies the result 864 by 7.8,
''' giving 6739.2; the second converts 2.9 dm to 29 cm and multiplies by 21, giving 609.
''' </summary>
Module Lesson56

    Private Sub esercizio01()
        ' ActiveStep picks the stage of the problem; esercizio01 has eight stages, the same number
        ' prep_int stores in eserc(1), and the last stage only shows a closing message.
        Select Case ActiveStep
            Case 1 'spiegazione e prime operazioni

                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza, called with every argument omitted
                        ' except the last, returns "inizio"; any other value matches no case, so
                        ' nothing is drawn at this sub-step.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 110, 18, 12, 9, True, "", 3)


                                p_rtb(110, 560, 0, 90, Color.Yellow, "probl_39", "f.i.n.e.39")


                                Dim ima(0) As Integer '// Dichiara 'ima' come un array di 1 elemento
                                p_im2(New Integer() {340}, New Integer() {320}, New Integer() {508}, New Double() {0.8}, ima)

                                ' p_t gets four texts, three data labels and the answer sentence;
                                ' the first three sit 30 apart (250, 280, 310) and the sentence
                                ' sits lower at 540, and it is the fourth entry, the index that
                                ' step 7 passes back.
                                p_t(New Integer() {28}, New Integer() {320, 320, 320, 550}, New Object() {"Flooring cost per square metre = ", "Length of the gymnasium = ", "Width of the gymnasium = ", "The cost of the gymnasium floor will be ....... euros."}, New Integer() {1, 1, 1, 1}, New Integer() {250, 280, 310, 540}, New Color() {Color.Yellow}, New Color() {Color.Black}, New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                                p_t2_7(New Integer() {250}, New Integer() {30}, New Integer() {1, 1}, New Integer() {419, 454}, New Color() {Color.White}, New String() {"", ""}, 14)
                                ' Three headings, Data, Operations and Answer, are placed at 230,
                                ' 400 and 520.
                                p_l2_7(New Integer() {20}, New Integer() {100}, New Integer() {1, 1, 1}, New Integer() {230, 400, 520}, New String() {"Data", "Operations", "Answer"}, 10, New Color() {Color.LightCyan})
                                ' Step 1 asks for no typed answer; the message tells the learner
                                ' to press 'Continue'.
                                att_niente()
                        End Select

                    ' Later sub-steps repeat only the waiting call, so the screen built above is
                    ' not drawn a second time.
                    Case > 1 : att_niente()
                End Select

            Case 2   'completamento Data
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"


                                p_cons3("Complete the data section by writing the correct number for each item.", spieg_scrivi, 2)

                                ' The three expected entries carry their units and are paired by
                                ' position with card indices 1, 2 and 3: cost per square metre,
                                ' length and width.
                                att_scrivi_tab_ucase_t_3(New String() {"€7.8", "36m", "24m"}, New Integer() {1, 2, 3}, Cards, True)
                        End Select

                    ' When sotto_es is above 1, the checker is called with zeros in place of the
                    ' answers given at sub-step 1.
                    Case > 1 : att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select

            Case 3   'prima operazione
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"


                                MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)

                                p_cons1("Write the first operation without the result in the white card and then press 'Enter'.")

                                ' Four forms are accepted, with either operand order and with or
                                ' without a trailing '='; the 1 selects the first white card, and
                                ' step 5 passes 2 for the second card.
                                att_scrivi_etich_mult_t2_3(New String() {"36x24", "36x24=", "24x36", "24x36="}, 1, True)
                        End Select

                    Case > 1 : att_scrivi_etich_mult_t2_3(New String() {"36x24", "36x24=", "24x36", "24x36="}, 1, True)
                End Select

            Case 4   'calcolo

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                                ' The grid is 6 by 7; the operands are placed by two parallel
                                ' position arrays, where '3', '6' and 'x' share 2 in the second
                                ' array and '2', '4' and '=' share 3, which puts the two operands
                                ' on two lines.
                                p_operaz(330, 320, 30, 30, 6, 7, New String() {"3", "6", "x", "2", "4", "="}, New Integer() {3, 4, 5, 3, 4, 5}, New Integer() {2, 2, 2, 3, 3, 3}, New Integer() {2, 2}, New Integer() {4, 6}, New Integer() {4, 4}, 18, 1)
                                att_operaz(New String() {"4", "4", "1", "-", "2", "7", "4", "6", "8"}, New Integer() {4, 3, 2, 4, 3, 2, 4, 3, 2}, New Integer() {4, 4, 4, 5, 5, 5, 6, 6, 6}, New Integer() {6}, New Object() {"Write the result"}, New Integer() {0}, 6, 7, 1)
                        End Select

                    Case > 1 : att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 42 equals the 6 by 7 grid of step 4, one box per cell, so the
                                ' whole grid is hidden before the next operation; the first ten
                                ' LineBoxes are then hidden and their tags cleared.
                                For LoopIndex = 1 To 42
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).tag = ""
                                Next


                                MainForm.curs.Visible = False
                                ' The finished first operation is written into answer box 1, which
                                ' puts 864 on screen for the second operation.
                                AnswerBoxes(1).Text = "36 x 24 = 864"

                                p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' 864 is the first result and 7.8 the cost per square metre; both
                                ' operand orders are accepted, this time in white card 2.
                                att_scrivi_etich_mult_t2_3(New String() {"864x7.8", "864x7.8=", "7.8x864", "7.8x864="}, 2, True)
                        End Select

                    Case > 1 : att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                                ' The grid widens to 8 by 7 for the three-digit and decimal
                                ' operands, and '7.' puts the decimal point in the same entry as
                                ' the 7.
                                p_operaz(330, 320, 30, 30, 8, 7, New String() {"8", "6", "4", "x", "7.", "8", "="}, New Integer() {4, 5, 6, 7, 5, 6, 7}, New Integer() {2, 2, 2, 2, 3, 3, 3}, New Integer() {3, 2}, New Integer() {4, 6}, New Integer() {4, 5}, 14, 1)
                                att_operaz_virgola(New String() {"2", "1", "9", "6", "-", "8", "4", "0", "6", "2", "9", "3", "7", "6", "."}, New Integer() {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2, 5}, New Integer() {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}, New Integer() {9}, New Object() {"Write the result"}, New Integer() {0}, 8, 7, 1)
                        End Select

                    Case > 1 : att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 56 equals the 8 by 7 grid of step 6, one box per cell.
                                For LoopIndex = 1 To 56
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).visible = False
                                Next

                                MainForm.curs.Visible = False
                                AnswerBoxes(2).Text = "864 x 7.8 = 6739.2"
                                p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                                ' The answer 6739.2 goes with index 4, the answer sentence from
                                ' step 1, and ' euros.' is the text that follows it.
                                att_scrivi_etich_mezzo_t_5("6739.2", 4, " euros.", 7, True)
                        End Select

                    Case > 1 : att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)
                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select

                    Case > 1 : att_niente()
                End Select

        End Select


    End Sub

    Private Sub esercizio02()
        ' The stages follow the same pattern as esercizio01, but there are seven of them, the
        ' number prep_int stores in eserc(2); a unit conversion takes the place of the first
        ' multiplication.
        Select Case ActiveStep
            Case 1 'spiegazione e prime operazioni

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"


                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 70, 14, 12, 9, True, "", 3)

                                p_rtb(90, 560, 0, 80, Color.Yellow, "probl_40", "f.i.n.e.40")

                                Dim ima(0) As Integer '// Dichiara 'ima' come un array di 1 elemento
                                p_im2(New Integer() {330}, New Integer() {350}, New Integer() {509}, New Double() {0.8}, ima)

                                p_t(New Integer() {28}, New Integer() {320, 320, 320, 550}, New Object() {"Longer side of the sheet = ", "Shorter side of the sheet = ", "Width of the gymnasium = ", "The area of the sheet is ....... cm²."}, New Integer() {1, 1, 1, 1}, New Integer() {250, 280, 310, 540}, New Color() {Color.Yellow}, New Color() {Color.Black}, New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                                ' The third label was set above, but hiding its card leaves two
                                ' data rows, matching the two values checked in step 2.
                                Cards(3).visible = False
                                p_t2_7(New Integer() {250}, New Integer() {30}, New Integer() {1, 1}, New Integer() {419, 454}, New Color() {Color.White}, New String() {"", ""}, 14)
                                p_l2_7(New Integer() {20}, New Integer() {100}, New Integer() {1, 1, 1}, New Integer() {230, 400, 520}, New String() {"Data", "Operations", "Answer"}, 10, New Color() {Color.LightCyan})
                                att_niente()
                        End Select

                    Case > 1 : att_niente()
                End Select

            Case 2   'completamento Data
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Complete the data section by writing the correct number for each item.", spieg_scrivi, 2)

                                ' 2.9dm and 21cm are expected in cards 1 and 2; because their
                                ' units differ, step 3 asks for a conversion.
                                att_scrivi_tab_t_3(New String() {"2.9dm", "21cm"}, New Integer() {1, 2}, Cards, True)
                        End Select

                    Case > 1 : att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 3   'prima operazione
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons1("Write the first operation (conversion of units) in the white card and then press 'Enter'.")

                                ' The same string fills all four slots, so '2.9dm=29cm' is the
                                ' only form accepted: 2.9 dm x 10 = 29 cm.
                                att_scrivi_etich_mult_t2_3(New String() {"2.9dm=29cm", "2.9dm=29cm", "2.9dm=29cm", "2.9dm=29cm"}, 1, True)
                        End Select

                    Case > 1 : att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Write the second operation in the second white box without the result and then press 'Enter'.", "", 3)
                                ' With both sides now in centimetres, the product is 29 x 21, in
                                ' either order, in white card 2.
                                att_scrivi_etich_mult_t2_3(New String() {"29x21", "29x21=", "21x29", "21x29="}, 2, True)
                        End Select

                    Case > 1 : att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons3("Work out the calculation on the grid paper (read the explanations on the side).", spieg_operaz, 1)

                                ' The grid is 6 by 7 as in esercizio01 step 4, with 25, 25 in
                                ' place of 30, 30 and a start of 350 in place of 320.
                                p_operaz(330, 350, 25, 25, 6, 7, New String() {"2", "9", "x", "2", "1", "="}, New Integer() {3, 4, 5, 3, 4, 5}, New Integer() {2, 2, 2, 3, 3, 3}, New Integer() {3, 2}, New Integer() {4, 6}, New Integer() {3, 3}, 14, 1)
                                att_operaz_virgola(New String() {"9", "2", "-", "8", "5", "9", "0", "6"}, New Integer() {4, 3, 4, 3, 2, 4, 3, 2}, New Integer() {4, 4, 5, 5, 5, 6, 6, 6}, New Integer() {5}, New Object() {"Write the result"}, New Integer() {0}, 6, 7, 1)
                        End Select

                    Case > 1 : att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 42 equals the 6 by 7 grid of step 5; here only four LineBoxes
                                ' are hidden and cleared, against ten in esercizio01.
                                For LoopIndex = 1 To 42
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 4
                                    LineBoxes(LoopIndex).tag = ""
                                Next
                                MainForm.curs.Visible = False

                                ' The finished product goes into answer box 2, the box whose
                                ' operation was typed in step 4.
                                AnswerBoxes(2).Text = "29 x 21 = 609"

                                p_cons3("Complete the card with the answer.", "", 3)
                                ' This variant takes the card object Cards(4) in place of an
                                ' index, with ' cm².' as the text that follows the answer.
                                att_scrivi_etich_mezzo_t("609", Cards(4), " cm².", 7, True)
                        End Select

                    ' The repeat passes the same arguments as the first call.
                    Case > 1 : att_scrivi_etich_mezzo_t("609", Cards(4), " cm².", 7, True)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select

                    Case > 1 : att_niente()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' esercizio03 to esercizio12 have no body; ritorno reaches them only when esercx is 3 to 12,
    ''' while prep_int sets ult_eserc to 2 and eserc(3) to eserc(12) to 0.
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



End Module
