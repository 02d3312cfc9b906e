''' <summary>
''' Runs two arithmetic word problems, one per exercise group, as a step machine driven by shared
''' globals. prep_int seeds the step counts in eserc, sets esercx, ActiveStep, sotto_es and
''' sotto_sotto_es to 1, and calls ScreenPreparer.prep_intervento. ritorno then dispatches on esercx
''' to the matching esercizio routine, which branches on ActiveStep and sotto_es. When sotto_es is
''' 1, memorizza must return "inizio" before a step draws its prompts, grids and cards and calls its
''' att_ input routine; later passes only call that routine again. The steps show the problem, fill
''' the data card, write and compute the first operation on the grid, write and compute the second,
''' then type the answer.
''' </summary>
Module Lesson07
    ''' <summary>
    ''' Problem 13, T-shirt profit. The expected answers trace 42 - 24 = 18 euros profit per shirt,
    ''' then 18 x 37 = 666 euros in total. Every accepted string and grid digit in steps 2 to 7
    ''' follows from these numbers, so changing one data value means changing all of them.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
#Region "esercizio 1"
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its last argument set. The setup block
                        ' runs only when it returns "inizio"; any other result leaves the step
                        ' with nothing done.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim sc1 = "Solve this problem in two steps. Press 'Continue' or 'Enter' to begin."
                                p_cons8(sc1, 110, 18, 12, 9, True, "", 3)
                                ' Shows the problem text in a yellow box at the top. The text is
                                ' identified by the probl_13 and f.i.n.e.13 pair.
                                p_rtb(120, 560, 0, 110, Color.Yellow, "probl_13", "f.i.n.e.13")
                                ' The four card labels are parallel with po1, po2, di and paz, one
                                ' entry per label. The color, font and back-color arrays hold one
                                ' entry each. The fourth label is the answer sentence whose gap
                                ' step 7 fills.
                                Dim te = {"T-shirts sold =  ", "Unit revenue per T-shirt = ", "Unit cost per T-shirt = ", "The total profit from the T-shirts is ....... euros."}
                                Dim co = {Color.Black}
                                Dim fo = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                Dim po1 = {350, 350, 350, 550}
                                Dim po2 = {30, 30, 30, 30}
                                Dim di = {1, 1, 1, 1}
                                Dim paz = {280, 315, 350, 540}
                                Dim colo = {Color.Yellow}
                                ' va is declared without a type, so it is an Object. It holds the
                                ' integer passed first to p_t2_7 and then to p_l2_7.
                                Dim va
                                p_t(po2, po1, te, di, paz, colo, co, fo)
                                ' The same variables are reused for the two white operation boxes.
                                ' po1 and po2 have one entry each, while di, paz and te have two
                                ' entries, one per box. Step 3 fills box 1 and step 5 fills box 2.
                                po1 = {230}
                                po2 = {40}
                                di = {1, 1}
                                paz = {419, 464}

                                colo = {Color.White}
                                te = {"", ""}
                                va = 18
                                p_t2_7(po1, po2, di, paz, colo, te, va)

                                ' Third reuse, for three column headings. Each heading is matched
                                ' to one di entry and one paz entry, and LightCyan is the single
                                ' back color.
                                po1 = {100}
                                po2 = {20}
                                di = {1, 1, 1}
                                paz = {260, 400, 520}
                                Dim colla = {Color.LightCyan}
                                te = {"Data", "Operations", "Answer"}
                                va = 10

                                p_l2_7(po2, po1, di, paz, te, va, colla)
                                att_niente()
                        End Select

                    ' Any sotto_es above 1 only repeats att_niente. The screen built above is not
                    ' drawn again.
                    Case > 1 : att_niente()
                End Select

#End Region

#Region "esercizio 2"
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim cons = "Complete the data section by writing the number related to that item, including any unit if needed."
                                p_cons3(cons, spieg_scrivi, 2)
                                ' The expected strings pair with card items 1 to 3 in order: 37
                                ' shirts, then €42 revenue and €24 cost. The euro sign is part of
                                ' the expected text, as the prompt asks for units.
                                att_scrivi_tab_ucase_t_3({"37", "€42", "€24"}, {1, 2, 3}, Cards, True)
                        End Select

                    ' Later passes call the same routine with zeros in place of the answer and
                    ' item arrays.
                    Case > 1 : att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
#End Region

#Region "esercizio 03"
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim sc1 = "Write the first operation in the first white box without the result and then press 'Enter'. Since there are two ways to solve the problem, choose the one in which the first operation is a subtraction."
                                ' The prompt font is set, scaled by FontScale like the other fonts
                                ' here, before p_cons1 writes the long instruction to porta_cons.
                                MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)
                                p_cons1(sc1)
                                ' Only 42-24 is accepted, with or without a trailing "=". The
                                ' reversed 24-42 is not in the list. The 1 targets the first white
                                ' box.
                                att_scrivi_etich_mult_t2_3({"42-24", "42-24=", "42-24", "42-24="}, 1, True)
                        End Select
                    ' Unlike the other steps, later passes here repeat the full accepted list.
                    Case > 1 : att_scrivi_etich_mult_t2_3({"42-24", "42-24=", "42-24", "42-24="}, 1, True)

                End Select

#End Region

#Region "esercizio 04"
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim sc1 = "Carry out the operation on the grid (read the explanations beside it)."
                                p_cons3(sc1, spieg_operaz, 1)
                                ' The symbol, column and row arrays are read together, one
                                ' entry per symbol, so they keep equal lengths.
                                Dim ars1 = {"4", "2", "-", "2", "4", "="}
                                ' Row 2 holds 4, 2 and the minus sign in columns 2 to 4, and row 3
                                ' holds 2, 4 and the equals sign in the same columns. This lines
                                ' the digits up by place value: tens in column 2, units in column
                                ' 3.
                                Dim colonne = {2, 3, 4, 2, 3, 4}
                                Dim righe = {2, 2, 2, 3, 3, 3}
                                Dim corr1 = {2}
                                Dim corr2 = {4}
                                Dim corc = {3}
                                Dim tipo = 1
                                Dim cifre_d = 5
                                Dim cifre_r = 5
                                Dim a_r = 18

                                ' The written operation is drawn first, so the grid exists before
                                ' att_operaz sets up the result row.
                                p_operaz(300, 400, 30, 30, cifre_d, cifre_r, ars1, colonne, righe, corr1, corr2, corc, a_r, tipo)

                                Dim ris_0 = "Write the result"
                                ' Result digits go right to left on row 4: 8 in units column 3,
                                ' then 1 in tens column 2. This gives 42 - 24 = 18.
                                Dim arsr = {"8", "1"}
                                Dim colonne_r = {3, 2}
                                Dim righe_r = {4, 4}
                                Dim cor2r = {5}
                                Dim ris_r = {ris_0}
                                ' cor2rc is a one-element Integer array holding 0.
                                Dim cor2rc(0) As Integer
                                att_operaz(arsr, colonne_r, righe_r, cor2r, ris_r, cor2rc, cifre_d, cifre_r, tipo)

                        End Select
                    ' Later passes call att_operaz with zeros for all nine arguments.
                    Case > 1 : att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

#End Region

#Region "esercizio 05----------------------"
            Case 5
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Clears the step 4 grid before the second operation is typed.
                                ' Operation cells 1 to 30 and line boxes 1 to 10 are hidden, and
                                ' the line box tags are emptied.
                                For LoopIndex = 1 To 30
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).tag = ""
                                Next

                                MainForm.curs.Visible = False
                                ' The first white box now shows the finished first operation with
                                ' spaces and its result.
                                AnswerBoxes(1).Text = "42 - 24 = 18"
                                Dim sc1 = "Write the second operation in the second white box without the result and then press 'Enter'."
                                Dim sc2 = ""
                                p_cons3(sc1, sc2, 3)
                                ' Multiplication commutes, so both 18x37 and 37x18 are accepted,
                                ' each with or without "=". The 2 targets the second white box.
                                att_scrivi_etich_mult_t2_3({"18x37", "18x37=", "37x18", "37x18="}, 2, True)
                        End Select

                    Case > 1 : att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

#End Region

#Region "esercizio 06-----------------------"
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim sc1 = "Carry out the operation on the grid (read the explanations beside it)."
                                p_cons3(sc1, spieg_operaz, 1)
                                ' 37 and the times sign sit on row 2 in columns 3 to 5, and 18 and
                                ' the equals sign sit on row 3. Units are in column 4 and tens in
                                ' column 3.
                                Dim ars1 = {"3", "7", "x", "1", "8", "="}
                                Dim colonne = {3, 4, 5, 3, 4, 5}
                                Dim righe = {2, 2, 2, 3, 3, 3}
                                Dim corr1 = {3, 2}
                                Dim corr2 = {4, 6}
                                Dim corc = {3, 3}
                                Dim tipo = 1
                                Dim cifre_d = 7
                                Dim cifre_r = 7
                                Dim a_r = 18

                                p_operaz(330, 320, 30, 30, cifre_d, cifre_r, ars1, colonne, righe, corr1, corr2, corc, a_r, tipo)

                                Dim ris_0 = "Write the result"
                                ' Three rows of the long multiplication, written right to left
                                ' from units column 4. Row 4 is 296 (37 x 8). Row 5 has a dash in
                                ' the units column and then 37 shifted left, giving 370 (37 x 10).
                                ' Row 6 is their sum, 666.
                                Dim arsr = {"6", "9", "2", "-", "7", "3", "6", "6", "6"}
                                Dim colonne_r = {4, 3, 2, 4, 3, 2, 4, 3, 2}
                                Dim righe_r = {4, 4, 4, 5, 5, 5, 6, 6, 6}
                                Dim cor2r = {6}
                                Dim ris_r = {ris_0}
                                Dim cor2rc(0) As Integer
                                ' att_operaz_2 takes the same nine-argument list as att_operaz in
                                ' step 4, and here receives the multi-row result.
                                att_operaz_2(arsr, colonne_r, righe_r, cor2r, ris_r, cor2rc, cifre_d, cifre_r, tipo)

                        End Select

                    Case > 1 : att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

#End Region

#Region "esercizio 07-----------------------"
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Hides operation cells 1 to 49, more than the 30 cleared in step
                                ' 5, and line boxes 1 to 10. Line box tags are not cleared in this
                                ' step.
                                For LoopIndex = 1 To 49
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).visible = False
                                Next

                                MainForm.curs.Visible = False
                                ' The second white box shows the finished multiplication.
                                AnswerBoxes(2).Text = "37 x 18 = 666"
                                Dim sc1 = "Complete the card with the answer."
                                Dim sc2 = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(sc1, sc2, 1)
                                ' 666 is the product from step 6. " euros." is the ending of the
                                ' fourth card sentence set up in step 1.
                                att_scrivi_etich_mezzo_t_5("666", 4, " euros.", 7, True)
                        End Select
                    Case > 1 : att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)
                End Select

#End Region

#Region "esercizio 08"
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Final step: only a closing message, and no answer is taken on
                                ' any pass.
                                Dim sc1 = "The problem is finished, you may proceed."
                                p_cons1(sc1)
                                att_niente()
                        End Select
                    Case > 1 : att_niente()
                End Select
#End Region

        End Select

    End Sub

    ''' <summary>
    ''' Problem 14, bread sales, in the same eight steps as esercizio01. The answers trace 17.5 +
    ''' 4.5 = 22 euros per kg, then 22 x 75 = 1650 euros. Here the first operation is an addition,
    ''' so step 3 accepts both orders.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
#Region "esercizio 1"
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim sc1 = "Solve this problem in two steps. Press 'Continue' or 'Enter' to begin."
                                p_cons8(sc1, 110, 18, 12, 9, True, "", 3)
                                p_rtb(120, 560, 0, 110, Color.Yellow, "probl_14", "f.i.n.e.14")
                                Dim te = {"Bread sold =  ", "Cost of 1 kg of bread = ", "Profit on 1 kg of bread = ", "From selling 75 kg of bread, ....... euros are obtained."}
                                Dim co = {Color.Black}
                                Dim fo = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                Dim po1 = {350, 350, 350, 550}
                                Dim po2 = {30, 30, 30, 30}
                                Dim di = {1, 1, 1, 1}
                                Dim paz = {280, 315, 350, 540}
                                Dim colo = {Color.Yellow}
                                Dim va
                                p_t(po2, po1, te, di, paz, colo, co, fo)
                                po1 = {230}
                                po2 = {40}
                                di = {1, 1}
                                paz = {419, 464}

                                colo = {Color.White}
                                te = {"", ""}
                                va = 18
                                p_t2_7(po1, po2, di, paz, colo, te, va)

                                po1 = {100}
                                po2 = {20}
                                di = {1, 1, 1}
                                paz = {260, 400, 520}
                                Dim colla = {Color.LightCyan}
                                te = {"Data", "Operations", "Answer"}
                                va = 10

                                p_l2_7(po2, po1, di, paz, te, va, colla)
                                att_niente()
                        End Select

                    Case > 1 : att_niente()
                End Select

#End Region

#Region "esercizio 2"
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim cons = "Complete the data section by writing the number related to that item, including any unit if needed."
                                p_cons3(cons, spieg_scrivi, 2)
                                ' The expected texts carry their units: 75kg, €17.5 and €4.5, with
                                ' a point as the decimal separator.
                                att_scrivi_tab_ucase_t_3({"75kg", "€17.5", "€4.5"}, {1, 2, 3}, Cards, True)
                        End Select

                    Case > 1 : att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
#End Region

#Region "esercizio 03"
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim sc1 = "Write the first operation in the first white box without the result and then press 'Enter'. Since there are two ways to solve the problem, choose the one in which the first operation is an addition."
                                MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)
                                p_cons1(sc1)
                                ' Addition commutes, so both orders are accepted, each with or
                                ' without "=".
                                att_scrivi_etich_mult_t2_3({"17.5+4.5", "17.5+4.5=", "4.5+17.5", "4.5+17.5="}, 1, True)
                        End Select
                    Case > 1 : att_scrivi_etich_mult_t2_3({"17.5+4.5", "17.5+4.5=", "4.5+17.5", "4.5+17.5="}, 1, True)

                End Select

#End Region

#Region "esercizio 04"
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim sc1 = "Carry out the operation on the grid (read the explanations beside it)."
                                p_cons3(sc1, spieg_operaz, 1)
                                ' Each decimal point travels with its digit in one cell ("7." and
                                ' "4."). Both points therefore fall in column 3, and the tenths
                                ' digit 5 lines up in column 4 on rows 2 and 3.
                                Dim ars1 = {"1", "7.", "5", "+", "4.", "5", "="}
                                Dim colonne = {2, 3, 4, 5, 3, 4, 5}
                                Dim righe = {2, 2, 2, 2, 3, 3, 3}
                                Dim corr1 = {2}
                                Dim corr2 = {4}
                                Dim corc = {4}
                                Dim tipo = 1
                                Dim cifre_d = 6
                                Dim cifre_r = 5
                                Dim a_r = 14

                                p_operaz(300, 400, 30, 30, cifre_d, cifre_r, ars1, colonne, righe, corr1, corr2, corc, a_r, tipo)

                                Dim ris_0 = "Write the result"
                                ' The result 22.0 is written right to left on row 4: 0 in column
                                ' 4, 2 in column 3 and 2 in column 2. The point is a separate
                                ' entry in column 3, sharing the units column with the 2.
                                Dim arsr = {"0", "2", "2", "."}
                                Dim colonne_r = {4, 3, 2, 3}
                                Dim righe_r = {4, 4, 4, 4}
                                ' Here cor2r is a one-element array holding 0, where esercizio01
                                ' step 4 passes {5}.
                                Dim cor2r(0) As Integer
                                Dim ris_r = {ris_0}
                                Dim cor2rc(0) As Integer
                                ' att_operaz_virgola is used for both grids of this problem,
                                ' including the whole-number multiplication in step 6.
                                att_operaz_virgola(arsr, colonne_r, righe_r, cor2r, ris_r, cor2rc, cifre_d, cifre_r, tipo)

                        End Select
                    Case > 1 : att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

#End Region

#Region "esercizio 05----------------------"
            Case 5
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For LoopIndex = 1 To 30
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).tag = ""
                                Next

                                MainForm.curs.Visible = False
                                ' The first white box shows the finished addition before the
                                ' multiplication is typed.
                                AnswerBoxes(1).Text = "17.5 + 4.5 = 22"
                                Dim sc1 = "Write the second operation in the second white box without the result and then press 'Enter'."
                                Dim sc2 = ""
                                p_cons3(sc1, sc2, 3)
                                ' Both factor orders are accepted, each with or without "=", in
                                ' the second white box.
                                att_scrivi_etich_mult_t2_3({"22x75", "22x75=", "75x22", "75x22="}, 2, True)
                        End Select

                    Case > 1 : att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

#End Region

#Region "esercizio 06-----------------------"
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim sc1 = "Carry out the operation on the grid (read the explanations beside it)."
                                p_cons3(sc1, spieg_operaz, 1)
                                ' 22 sits on row 2 and 75 on row 3, in columns 4 and 5, with the
                                ' signs in column 6. Units are therefore in column 5.
                                Dim ars1 = {"2", "2", "x", "7", "5", "="}
                                Dim colonne = {4, 5, 6, 4, 5, 6}
                                Dim righe = {2, 2, 2, 3, 3, 3}
                                Dim corr1 = {3, 2}
                                Dim corr2 = {4, 6}
                                Dim corc = {4, 4}
                                Dim tipo = 1
                                Dim cifre_d = 7
                                Dim cifre_r = 7
                                Dim a_r = 14

                                p_operaz(330, 320, 30, 30, cifre_d, cifre_r, ars1, colonne, righe, corr1, corr2, corc, a_r, tipo)

                                Dim ris_0 = "Write the result"
                                ' Written right to left from column 5. Row 4 is 110 (22 x 5). Row
                                ' 5 has a dash in the units column and then 154, giving 1540 (22 x
                                ' 70). Row 6 is their sum, 1650.
                                Dim arsr = {"0", "1", "1", "-", "4", "5", "1", "0", "5", "6", "1"}
                                Dim colonne_r = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2}
                                Dim righe_r = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6}
                                Dim cor2r = {7}
                                Dim ris_r = {ris_0}
                                Dim cor2rc(0) As Integer
                                att_operaz_virgola(arsr, colonne_r, righe_r, cor2r, ris_r, cor2rc, cifre_d, cifre_r, tipo)

                        End Select

                    Case > 1 : att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

#End Region

#Region "esercizio 07-----------------------"
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Same clearing as esercizio01 step 7: cells 1 to 49 and the line
                                ' boxes are hidden, and their tags are left as they are.
                                For LoopIndex = 1 To 49
                                    OperationBoxes(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineBoxes(LoopIndex).visible = False
                                Next

                                MainForm.curs.Visible = False
                                AnswerBoxes(2).Text = "22 x 75 = 1650"
                                Dim sc1 = "Complete the card with the answer."
                                Dim sc2 = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(sc1, sc2, 1)
                                ' 1650 fills the gap in the fourth card sentence, and " euros are
                                ' obtained." is that sentence's ending.
                                att_scrivi_etich_mezzo_t_5("1650", 4, " euros are obtained.", 7, True)
                        End Select
                    Case > 1 : att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)
                End Select

#End Region

#Region "esercizio 08"
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim sc1 = "The problem is finished, you may proceed."
                                p_cons1(sc1)
                                att_niente()
                        End Select
                    Case > 1 : att_niente()
                End Select
#End Region

        End Select
    End Sub

    ''' <summary>
    ''' Groups 3 to 12 have empty bodies. ritorno still reaches them when esercx is 3 to 12, and
    ''' prep_int gives each of them zero exercises.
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
    ''' Chooses between building a fresh screen and resuming the current group, depending on whether
    ''' rit is showing.
    ''' </summary>
    Sub inizio()
        ' Case 0 matches a Visible of False. Case True resets n_intervento and
        ' unloads before redispatching.
        Select Case MainForm.rit.Visible
            Case 0 : p_schermo()
            Case True : n_intervento = 0 : scarica_tutto() : ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Sets the group counts and every step index that ritorno and the esercizio routines branch
    ''' on, then calls ScreenPreparer.prep_intervento.
    ''' </summary>
    Sub prep_int()
        ' Only groups 1 and 2 get steps, 8 each, matching Case 1 to Case 8 in esercizio01 and
        ' esercizio02.
        eserc(1) = 8 'numero di esercizi nel gruppo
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
        ' ult_eserc equals the number of groups with content. ritorno displays ult_eserc - esercx.
        ult_eserc = 2 'numero di esercizi standard

        esercx = 1 'livello di gioco, può variare

        ActiveStep = 1 'tipo del gruppo di esercizio
        sotto_es = 1 'numero di esercizio
        sotto_sotto_es = 1 'sotto-numero dell'esercizio
        NumberOfItems = 0

        ScreenPreparer.prep_intervento()


    End Sub


    ''' <summary>
    ''' Exposes the private dispatcher, so callers outside this module can re-enter the current
    ''' group.
    ''' </summary>
    Sub ritorno_int() 'segue la procedura ritorno() di prep
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows the groups left after the current one: esercx 1 gives 2 - 1 = 1, and esercx 2
        ' gives 0. The Integer reaches text through implicit conversion.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so nothing is dispatched.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()

        End Select

    End Sub

End Module
