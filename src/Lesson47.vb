''' <summary>
''' Runs a step-by-step arithmetic word-problem lesson with two populated exercises. Each exercise
''' shows a problem text with data and answer lines, then three operations that are each typed as a
''' label and then worked digit by digit on a grid. prep_int sets each exercise's step count and the
''' last exercise number, and resets the exercise, step and sub-step counters. ritorno, reached from
''' inizio or ritorno_int, dispatches on esercx to the matching esercizioNN routine, which branches
''' on ActiveStep and sotto_es. On sub-step 1 a step builds its controls and calls an att_ routine
''' with the expected answers, and on later sub-steps it calls that routine again. Later steps hide
''' the grid boxes and fill the answer boxes set up by earlier ones, so the steps assume ascending
''' order.
''' </summary>
Module Lesson47

    ''' <summary>
    ''' Exercise 1 has eleven steps. The revenue is 1260 euros and the cost is 9/12 of it, solved as
    ''' 1260:12 = 105, 105 x 9 = 945 (cost) and 1260 - 945 = 315 (profit). ActiveStep picks the step
    ''' and sotto_es picks setup (1) or continuation (greater than 1). An ActiveStep outside 1 to
    ''' 11, or a sotto_es below 1, matches no branch and does nothing.
    ''' </summary>
    Private Sub esercizio01()

        Dim k As Object
        ' k and kk are declared As Object, so every comparison below is a late-bound equality or
        ' greater-than test against an integer literal.
        k = ActiveStep
        If k = 1 Then
            Dim kk As Object
            ' sotto_es is read once into kk: the setup branch runs only when it equals 1, and the
            ' continuation branch only when it exceeds 1.
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                ' In every step the setup work is gated on memorizza returning "inizio"; any other
                ' return value leaves the step untouched for this call.
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    '
                    ' FASE 1: PROBLEM
                    '
                    Dim testo01 As String
                    Dim t2_01 As String
                    testo01 = "Solve this problem using three operations. Press 'Continue' to begin."
                    t2_01 = ""
                    p_cons8(testo01, 90, 14, 12, 9, True, t2_01, 3)
                    ' These Object locals are reused with different shapes: dim_y_tx_p, colore_t_p
                    ' and nome_tx_p hold scalars for p_rtb here and are reassigned to arrays for
                    ' p_l2_7 further down, so only their value at each call site matters.
                    Dim dim_y_tx_p, altez_rtb, tip_pos_x_p, posx_l, posy_rtb As Object
                    Dim colore_t_p, nome_tx_p, nome_cs_p As Object
                    dim_y_tx_p = 560
                    altez_rtb = 120
                    tip_pos_x_p = 0
                    posy_rtb = 90
                    colore_t_p = Color.Yellow
                    nome_tx_p = "probl_37"
                    nome_cs_p = "f.i.n.e.37"
                    ' Exercise 2 makes the same call with a height of 100 and the probl_38 /
                    ' f.i.n.e.38 pair, so these values are what set the two problems' text panels
                    ' apart.
                    p_rtb(altez_rtb, dim_y_tx_p, tip_pos_x_p, posy_rtb, colore_t_p, nome_tx_p, nome_cs_p)
                    '
                    ' FASE 2: SCRITTURA DEI DATI
                    '
                    Dim testo_dato1, testo_dato2, testo_dato3 As Object
                    Dim testo_risp1 As Object
                    Dim testo_dato4 As Object
                    testo_dato1 = "Revenue from one computer = "
                    testo_dato2 = "Fraction of the revenue that represents the cost = "
                    testo_dato3 = "Pages in the sticker album = "
                    testo_dato4 = "Paolo's stickers = "
                    testo_risp1 = "The cost of one computer is ....... euros."
                    Dim testo_risp2 As Object
                    testo_risp2 = "The profit on each computer is ....... euros."
                    Dim font_t_, dim_tx_, posx_t, largh_t, pos_y_tx_ As Object
                    Dim en_tx_, testi_r As Object
                    Dim largh_r As Object
                    Dim posx_r, posy_r, dim_font, bac_col_ As Object
                    Dim col_testo As Object
                    ' The font, height, background and text colour are passed as one-element
                    ' arrays, while the position and width lists carry one entry per text line.
                    font_t_ = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    dim_tx_ = {28}
                    en_tx_ = {
                        testo_dato1, testo_dato2, testo_dato3, testo_dato4, testo_risp1, testo_risp2
                    }
                    ' The six lists are parallel to en_tx_: one flag and one position per text. In
                    ' the second exercise, posx_t, largh_t and pos_y_tx_ shrink to five
                    ' entries to match.
                    posx_t = {1, 1, 1, 1, 1, 1}
                    largh_t = {450, 450, 450, 450, 550, 550}
                    ' The data lines sit 30 apart from y 250 to 340, under the "Data" label at y
                    ' 230. The two answer lines at 540 and 570 sit under the "Answers" label at y
                    ' 520.
                    pos_y_tx_ = {250, 280, 310, 340, 540, 570}
                    bac_col_ = {Color.Yellow}
                    col_testo = {Color.Black}
                    p_t(dim_tx_, largh_t, en_tx_, posx_t, pos_y_tx_, bac_col_, col_testo, font_t_)
                    ' Positions 3 and 4 of Cards are hidden right after p_t. Step 2 fills only
                    ' positions 1 and 2 through pos_tab, and the answers later go to Cards(5) and
                    ' Cards(6).
                    Cards(3).Visible = False
                    Cards(4).Visible = False
                    largh_r = {250}
                    dim_tx_ = {30}
                    posx_r = {1, 1, 1}
                    ' The three white operation boxes are stacked 35 apart (419, 454, 489) between
                    ' the "Operations" label at y 400 and "Answers" at 520. Steps 3, 5 and 7 pass
                    ' 1, 2 and 3 to address them in that order.
                    posy_r = {419, 454, 489}
                    bac_col_ = {Color.White}
                    testi_r = {"", "", ""}
                    dim_font = 14
                    p_t2_7(largh_r, dim_tx_, posx_r, posy_r, bac_col_, testi_r, dim_font)
                    Dim largh_l, posy_l As Object
                    largh_l = {100}
                    ' dim_y_tx_p, colore_t_p and nome_tx_p are reassigned here as arrays, this
                    ' time describing the three section labels.
                    dim_y_tx_p = {20}
                    posx_l = {1, 1, 1}
                    posy_l = {230, 400, 520}
                    colore_t_p = {Color.LightCyan}
                    nome_tx_p = {"Data", "Operations", "Answers"}
                    dim_font = 10
                    p_l2_7(dim_y_tx_p, largh_l, posx_l, posy_l, nome_tx_p, dim_font, colore_t_p)
                    ' Step 1 has nothing to type, so att_niente is the handler on both the setup
                    ' call and any later sub-step.
                    att_niente()
                End If
            ElseIf kk > 1 Then
                att_niente()
            End If
        ElseIf k = 2 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    '
                    ' scrivi il testo spiegazione
                    '
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Complete the data section by writing the correct number for each item."
                    ' The explanation passed with each instruction depends on the activity.
                    ' spieg_scrivi goes with filling data, spieg_operaz with the grid work and
                    ' spieg_scrivi_etich_mezzo_t with the answer cards. An empty string follows
                    ' each grid cleanup.
                    p_cons3(sq_scrivi_t, spieg_scrivi, 2)
                    Dim pos_tab, nr_tab_tx As Object
                    pos_tab = {1, 2}
                    ' These are the two expected data values, matched to Cards positions 1 and 2
                    ' by pos_tab: the revenue with its euro sign, and the fraction 9/12 as typed
                    ' text.
                    nr_tab_tx = {"€1260", "9/12"}
                    ' The whole Cards array is passed together with True. The kk > 1 branch calls
                    ' att_scrivi_tab_t_3 with no arguments, so the expected values are supplied
                    ' only on the setup call.
                    att_scrivi_tab_t_3(nr_tab_tx, pos_tab, Cards, True)
                End If
            ElseIf kk > 1 Then
                att_scrivi_tab_t_3() 'chiusura
            End If
        ElseIf k = 3 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Write the first operation without the result in the white card and then press 'Enter'."
                    p_cons1(sq_scrivi_t)
                    Dim eti_op As Object
                    ' These are the accepted spellings of the first operation, with and without
                    ' the trailing "=". The 1 matches the "first ... white card" of the
                    ' instruction, as 2 and 3 do in steps 5 and 7.
                    eti_op = {"1260:12", "1260:12="}
                    att_scrivi_etich_mult_t2_3(eti_op, 1, True)
                End If
            ElseIf kk > 1 Then
                ' Each kk > 1 branch calls the same att_ routine as its setup branch. Exercise 2
                ' swaps in att_operaz_virgola in steps 6 and 8, and its continuations match that
                ' choice.
                att_scrivi_etich_mult_t2_3()
            End If
        ElseIf k = 4 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Work out the calculation on the grid paper (read the explanations on the side)."
                    p_cons3(sq_scrivi_t, spieg_operaz, 1)
                    Dim lim_se As Object
                    ' The operation is laid out one character per grid cell on row 2, so
                    ' "1260:12=" occupies columns 2 to 9.
                    lim_se = {"1", "2", "6", "0", ":", "1", "2", "="}
                    Dim pos_x_tx_, pos_y_tx_ As Object
                    pos_x_tx_ = {2, 3, 4, 5, 6, 7, 8, 9}
                    pos_y_tx_ = {2, 2, 2, 2, 2, 2, 2, 2}
                    Dim mer_1, div_1, pun_1 As Object
                    ' mer_1, div_1 and pun_1 have three entries for this division but one entry in
                    ' every other grid of this module.
                    mer_1 = {2, 4, 4}
                    div_1 = {4, 6, 8}
                    pun_1 = {2, 1, 2}
                    Dim en_ope_pos, wi_cs, he_cs, dim_fo As Object
                    Dim par_ope As Object
                    Dim eti_sul As Object
                    ' par_ope is 0 for both divisions and 1 for every multiplication and
                    ' subtraction. en_ope_pos and wi_cs are passed unchanged to both p_operaz and
                    ' att_operaz_2, so the two calls share the same values.
                    par_ope = 0
                    en_ope_pos = 13
                    wi_cs = 9
                    eti_sul = 14
                    p_operaz(250, 310, 25, 25, en_ope_pos, wi_cs, lim_se, pos_x_tx_, pos_y_tx_, mer_1, div_1, pun_1, eti_sul, par_ope)
                    '
                    ' FASE SCRIVERE RISULTATO №1
                    '
                    Dim eti_ris__ As Object
                    eti_ris__ = "Write the result"
                    Dim nr1_pos_, ris_pos_, tip_ris_ As Object
                    Dim uni_mp_ As Object
                    ' The expected entries are listed in working order, with quotient digits 1, 0,
                    ' 5 on row 2 at columns 10, 11 and 12. Trace: 1 x 12 = 12 goes right to left
                    ' on row 3, dashes mark the zero difference on row 4, and 6 is brought down.
                    ' Then 0 x 12 = 0 goes on row 5, and the difference 6 with 0 brought down
                    ' gives 60 on row 6. Finally 5 x 12 = 60 goes on row 7, and row 8 reads "-0".
                    lim_se = {"1", "2", "1", "-", "-", "6", "0", "0", "6", "0", "5", "0", "6", "0", "-"}
                    pos_x_tx_ = {10, 3, 2, 3, 2, 4, 11, 4, 4, 5, 12, 5, 4, 5, 4}
                    pos_y_tx_ = {2, 3, 3, 4, 4, 4, 2, 5, 6, 6, 2, 7, 7, 8, 8}
                    ' nr1_pos_ points at entries 3, 8 and 13 of lim_se, which are the last-entered
                    ' digits of the products 12, 0 and 60 written under the dividend.
                    nr1_pos_ = {3, 8, 13}
                    uni_mp_ = {eti_ris__}
                    ' New Integer(0) {} is a one-element array holding 0, not an empty array;
                    ' every other grid step passes the same shape for tip_ris_.
                    tip_ris_ = New Integer(0) {}
                    att_operaz_2(lim_se, pos_x_tx_, pos_y_tx_, nr1_pos_, uni_mp_, tip_ris_, en_ope_pos, wi_cs, par_ope)
                End If
            ElseIf kk > 1 Then
                att_operaz_2()
            End If
        ElseIf k = 5 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    ' Clears the previous step's grid by hiding the first 117 OperationBoxes. The
                    ' bound differs by step: 30 after a multiplication, 35 or 30 after a
                    ' subtraction. LoopIndex is a shared variable reset to 1 before each loop, so
                    ' the arrays are addressed from index 1.
                    LoopIndex = 1
                    Do While LoopIndex <= 117
                        OperationBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    ' The LineBoxes tags are cleared before the boxes are hidden, over the fixed
                    ' range 1 to 10 in every cleanup step.
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).tag = ""
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    MainForm.curs.Visible = False
                    ' The solved first operation is written into the first answer box before the
                    ' second one is asked for; steps 7 and 9 do the same for boxes 2 and 3.
                    AnswerBoxes(1).Text = "1260 : 12 = 105"
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Write the second operation in the second white box without the result and then press 'Enter'."
                    p_cons3(sq_scrivi_t, "", 3)
                    Dim eti_et As Object
                    ' Multiplication is commutative, so both factor orders are accepted, each with
                    ' or without "=".
                    eti_et = {"105x9", "105x9=", "9x105", "9x105="}
                    att_scrivi_etich_mult_t2_3(eti_et, 2, True)
                End If
            ElseIf kk > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If
        ElseIf k = 6 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Work out the calculation on the grid paper (read the explanations on the side)."
                    p_cons3(sq_scrivi_t, spieg_operaz, 1)
                    Dim lim_se As Object
                    ' "105x" fills row 2 at columns 2 to 5. "9" and "=" drop to row 3 at columns 4
                    ' and 5, so the 9 sits under the units digit 5.
                    lim_se = {"1", "0", "5", "x", "9", "="}
                    Dim pos_x_tx_, pos_y_tx_ As Object
                    pos_x_tx_ = {2, 3, 4, 5, 4, 5}
                    pos_y_tx_ = {2, 2, 2, 2, 3, 3}
                    Dim mer_1, div_1, pun_1 As Object
                    mer_1 = {2}
                    div_1 = {4}
                    pun_1 = {4}
                    Dim en_ope_pos, wi_cs, he_cs, dim_fo As Object
                    Dim par_ope As Object
                    Dim eti_sul As Object
                    ' par_ope 1, en_ope_pos 6 and wi_cs 5 are the values both multiplications in
                    ' this module pass.
                    par_ope = 1
                    en_ope_pos = 6
                    wi_cs = 5
                    eti_sul = 18
                    p_operaz(270, 370, 30, 30, en_ope_pos, wi_cs, lim_se, pos_x_tx_, pos_y_tx_, mer_1, div_1, pun_1, eti_sul, par_ope)
                    Dim nr1_pos_, ris_pos_, tip_ris_ As Object
                    Dim uni_mp_ As Object
                    Dim eti_ris__ As Object
                    eti_ris__ = "Write the result"
                    ' The result 945 is entered from the units column leftwards: 5 at column 4, 4
                    ' at column 3 and 9 at column 2, all on row 4.
                    lim_se = {"5", "4", "9"}
                    pos_x_tx_ = {4, 3, 2}
                    pos_y_tx_ = {4, 4, 4}
                    nr1_pos_ = New Integer(0) {}
                    uni_mp_ = {eti_ris__}
                    tip_ris_ = New Integer(0) {}
                    att_operaz_2(lim_se, pos_x_tx_, pos_y_tx_, nr1_pos_, uni_mp_, tip_ris_, en_ope_pos, wi_cs, par_ope)
                End If
            ElseIf kk > 1 Then
                att_operaz_2()
            End If
        ElseIf k = 7 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    LoopIndex = 1
                    Do While LoopIndex <= 30
                        OperationBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).tag = ""
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    MainForm.curs.Visible = False
                    AnswerBoxes(2).Text = "105 x 9 = 945"
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Write the third operation without the result in the third white card and then press 'Enter'."
                    p_cons3(sq_scrivi_t, "", 3)
                    Dim eti_op As Object
                    ' Subtraction has only one order, so just "1260-945" is accepted, with or
                    ' without "=".
                    eti_op = {"1260-945", "1260-945="}
                    att_scrivi_etich_mult_t2_3(eti_op, 3, True)
                End If
            ElseIf kk > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If
        ElseIf k = 8 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Work out the calculation on the grid paper (read the explanations on the side)."
                    p_cons3(sq_scrivi_t, spieg_operaz, 1)
                    Dim lim_se As Object
                    ' The minuend 1260 fills row 2 at columns 2 to 5, with "-" at column 6. 945
                    ' and "=" fill row 3 at columns 3 to 6, right-aligned under 260.
                    lim_se = {"1", "2", "6", "0", "-", "9", "4", "5", "="}
                    Dim pos_x_tx_, pos_y_tx_ As Object
                    pos_x_tx_ = {2, 3, 4, 5, 6, 3, 4, 5, 6}
                    pos_y_tx_ = {2, 2, 2, 2, 2, 3, 3, 3, 3}
                    Dim mer_1, div_1, pun_1 As Object
                    mer_1 = {2}
                    div_1 = {4}
                    pun_1 = {5}
                    Dim en_ope_pos, wi_cs, he_cs, dim_fo As Object
                    Dim par_ope As Object
                    Dim eti_sul As Object
                    par_ope = 1
                    ' en_ope_pos is 7 for this four-digit subtraction, while exercise 2's
                    ' three-digit subtraction passes 6.
                    en_ope_pos = 7
                    wi_cs = 5
                    eti_sul = 18
                    p_operaz(260, 380, 30, 30, en_ope_pos, wi_cs, lim_se, pos_x_tx_, pos_y_tx_, mer_1, div_1, pun_1, eti_sul, par_ope)
                    Dim nr1_pos_, ris_pos_, tip_ris_ As Object
                    Dim uni_mp_ As Object
                    Dim eti_ris__ As Object
                    eti_ris__ = "Write the result"
                    ' 1260 - 945 = 315, entered as 5, 1, 3 from column 5 leftwards on row 4.
                    ' Column 2 gets nothing because the result has three digits.
                    lim_se = {"5", "1", "3"}
                    pos_x_tx_ = {5, 4, 3}
                    pos_y_tx_ = {4, 4, 4}
                    nr1_pos_ = New Integer(0) {}
                    uni_mp_ = {eti_ris__}
                    tip_ris_ = New Integer(0) {}
                    att_operaz_2(lim_se, pos_x_tx_, pos_y_tx_, nr1_pos_, uni_mp_, tip_ris_, en_ope_pos, wi_cs, par_ope)
                End If
            ElseIf kk > 1 Then
                att_operaz_2()
            End If
        ElseIf k = 9 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    LoopIndex = 1
                    Do While LoopIndex <= 35
                        OperationBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).tag = ""
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    MainForm.curs.Visible = False
                    ' The third answer box receives the finished subtraction before the answer
                    ' cards are filled.
                    AnswerBoxes(3).Text = "1260 - 945 = 315"
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Complete the card with the answer."
                    p_cons3(sq_scrivi_t, spieg_scrivi_etich_mezzo_t, 1)
                    Dim numero As String
                    Dim seguito As String
                    ' The expected value is the cost 945 worked out in step 6, followed by "
                    ' euros."; step 10 puts the profit 315 into Cards(6).
                    numero = "945"
                    seguito = " euros."
                    att_scrivi_etich_mezzo_t(numero, Cards(5), seguito, 7, False)
                End If
            ElseIf kk > 1 Then
                ' Unlike other steps, this continuation repeats the full argument list rather than
                ' calling the handler bare. numero and seguito here must stay equal to the setup
                ' copies above.
                Dim numero As String
                Dim seguito As String
                numero = "945"
                seguito = " euros."
                att_scrivi_etich_mezzo_t(numero, Cards(5), seguito, 7, False)
            End If
        ElseIf k = 10 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Complete the box with the second answer."
                    p_cons3(sq_scrivi_t, spieg_scrivi_etich_mezzo_t, 1)
                    Dim numero As String
                    Dim seguito As String
                    numero = "315"
                    seguito = " euros."
                    ' This is the same call as step 9, but for Cards(6) with the profit 315 and
                    ' True as the last argument; the continuation repeats it verbatim.
                    att_scrivi_etich_mezzo_t(numero, Cards(6), seguito, 7, True)
                End If
            ElseIf kk > 1 Then
                Dim numero As String
                Dim seguito As String
                numero = "315"
                seguito = " euros."
                att_scrivi_etich_mezzo_t(numero, Cards(6), seguito, 7, True)
            End If
        ElseIf k = 11 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi As Object
                    ' Final step: only a closing message, with att_niente as the handler on every
                    ' sub-step.
                    sq_scrivi = "The problem is finished, you may proceed."
                    p_cons1(sq_scrivi)
                    att_niente()
                End If
            ElseIf kk > 1 Then
                att_niente()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exercise 2 has ten steps. The revenue is 868 euros and the cost is 6/7 of it, solved as
    ''' 868:7 = 124, 124 x 6 = 744 and 868 - 744 = 124. It mirrors exercise 1, except that only one
    ''' answer card is filled and the grid steps 6 and 8 use att_operaz_virgola.
    ''' </summary>
    Private Sub esercizio02()
        Dim k As Object
        k = ActiveStep
        If k = 1 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    '
                    ' FASE 1: PROBLEM
                    '
                    Dim testo01 As String
                    Dim t2_01 As String
                    testo01 = "Solve this problem using three operations. Press 'Continue' to begin."
                    t2_01 = ""
                    p_cons8(testo01, 90, 14, 12, 9, True, t2_01, 3)
                    Dim dim_y_tx_p, altez_rtb, tip_pos_x_p, posx_l, posy_rtb As Object
                    Dim colore_t_p, nome_tx_p, nome_cs_p As Object
                    dim_y_tx_p = 560
                    ' The panel height is 100 here against 120 in exercise 1; otherwise this p_rtb
                    ' call differs only in the probl_38 / f.i.n.e.38 pair.
                    altez_rtb = 100
                    tip_pos_x_p = 0
                    posy_rtb = 90
                    colore_t_p = Color.Yellow
                    nome_tx_p = "probl_38"
                    nome_cs_p = "f.i.n.e.38"
                    p_rtb(altez_rtb, dim_y_tx_p, tip_pos_x_p, posy_rtb, colore_t_p, nome_tx_p, nome_cs_p)
                    '
                    ' FASE 2: SCRITTURA DEI DATI
                    '
                    Dim testo_dato1, testo_dato2, testo_dato3, testo_dato4 As Object
                    Dim testo_risp1 As Object
                    testo_dato1 = "Revenue from one television = "
                    testo_dato2 = "Fraction of the revenue that represents the cost = "
                    testo_dato3 = "Cost of a large classroom = "
                    testo_dato4 = "Cost of a small classroom = "
                    testo_risp1 = "The profit on each television is ....... euros."
                    Dim font_t_, dim_tx_, posx_t, largh_t, pos_y_tx_ As Object
                    Dim en_tx_, testi_r As Object
                    Dim largh_r As Object
                    Dim posx_r, posy_r, dim_font, bac_col_ As Object
                    Dim col_testo As Object
                    font_t_ = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    dim_tx_ = {28}
                    en_tx_ = {
                        testo_dato1, testo_dato2, testo_dato3, testo_dato4, testo_risp1
                    }
                    posx_t = {1, 1, 1, 1, 1}
                    ' The third and fourth data lines are 300 wide instead of 450, and the single
                    ' answer line sits at y 540.
                    largh_t = {450, 450, 300, 300, 550}
                    pos_y_tx_ = {250, 280, 310, 340, 540}
                    bac_col_ = {Color.Yellow}
                    col_testo = {Color.Black}
                    p_t(dim_tx_, largh_t, en_tx_, posx_t, pos_y_tx_, bac_col_, col_testo, font_t_)
                    Cards(3).Visible = False
                    Cards(4).Visible = False
                    largh_r = {250}
                    dim_tx_ = {30}
                    posx_r = {1, 1, 1}
                    posy_r = {419, 454, 489}
                    bac_col_ = {Color.White}
                    testi_r = {"", "", ""}
                    dim_font = 14
                    p_t2_7(largh_r, dim_tx_, posx_r, posy_r, bac_col_, testi_r, dim_font)
                    Dim largh_l, posy_l As Object
                    largh_l = {100}
                    dim_y_tx_p = {20}
                    posx_l = {1, 1, 1}
                    posy_l = {230, 400, 520}
                    colore_t_p = {Color.LightCyan}
                    nome_tx_p = {"Data", "Operations", "Answers"}
                    dim_font = 10
                    p_l2_7(dim_y_tx_p, largh_l, posx_l, posy_l, nome_tx_p, dim_font, colore_t_p)
                    att_niente()
                End If
            ElseIf kk > 1 Then
                att_niente()
            End If
        ElseIf k = 2 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    '
                    ' scrivi il testo spiegazione
                    '
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Complete the data section by writing the correct number for each item."
                    p_cons3(sq_scrivi_t, spieg_scrivi, 2)
                    Dim nr_tab_tx, pos_tab As Object
                    pos_tab = {1, 2}
                    ' The expected data are the revenue 868 with its euro sign and the fraction
                    ' 6/7.
                    nr_tab_tx = {"€868", "6/7"}
                    att_scrivi_tab_t_3(nr_tab_tx, pos_tab, Cards, True)
                End If
            ElseIf kk > 1 Then
                att_scrivi_tab_t_3() 'chiusura
            End If
        ElseIf k = 3 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Write the first operation without the result in the white card and then press 'Enter'."
                    p_cons1(sq_scrivi_t)
                    Dim eti_op As Object
                    ' The first operation divides the revenue by the fraction's denominator,
                    ' 868:7.
                    eti_op = {"868:7", "868:7="}
                    att_scrivi_etich_mult_t2_3(eti_op, 1, True)
                End If
            ElseIf kk > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If
        ElseIf k = 4 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Work out the calculation on the grid paper (read the explanations on the side)."
                    p_cons3(sq_scrivi_t, spieg_operaz, 1)
                    Dim lim_se As Object
                    ' "868:7=" is laid out on row 2 at columns 2 to 7.
                    lim_se = {"8", "6", "8", ":", "7", "="}
                    Dim pos_x_tx_, pos_y_tx_ As Object
                    pos_x_tx_ = {2, 3, 4, 5, 6, 7}
                    pos_y_tx_ = {2, 2, 2, 2, 2, 2, 2}
                    Dim mer_1, div_1, pun_1 As Object
                    mer_1 = {2}
                    div_1 = {4}
                    pun_1 = {2}
                    Dim en_ope_pos, wi_cs, he_cs, dim_fo As Object
                    Dim par_ope As Object
                    Dim eti_sul As Object
                    par_ope = 0
                    ' en_ope_pos 11 and wi_cs 6 are used for this one-digit divisor, against 13
                    ' and 9 for exercise 1's two-digit divisor.
                    en_ope_pos = 11
                    wi_cs = 6
                    eti_sul = 18
                    p_operaz(230, 320, 30, 30, en_ope_pos, wi_cs, lim_se, pos_x_tx_, pos_y_tx_, mer_1, div_1, pun_1, eti_sul, par_ope)
                    Dim nr1_pos_, ris_pos_, tip_ris_ As Object
                    Dim uni_mp_ As Object
                    Dim eti_ris__ As Object
                    eti_ris__ = "Write the result"
                    ' With a one-digit divisor, only remainders and brought-down digits are
                    ' written. Quotient 1 goes at column 8, and remainder 1 with 6 brought down
                    ' gives 16 on row 3. Quotient 2 goes at column 9, and remainder 2 with 8
                    ' brought down gives 28 on row 4. Quotient 4 goes at column 10 with remainder
                    ' 0 on row 5, giving 124.
                    lim_se = {"1", "1", "6", "2", "2", "8", "4", "0"}
                    pos_x_tx_ = {8, 2, 3, 9, 3, 4, 10, 4}
                    pos_y_tx_ = {2, 3, 3, 2, 4, 4, 2, 5}
                    nr1_pos_ = New Integer(0) {}
                    uni_mp_ = {eti_ris__}
                    tip_ris_ = New Integer(0) {}
                    att_operaz_2(lim_se, pos_x_tx_, pos_y_tx_, nr1_pos_, uni_mp_, tip_ris_, en_ope_pos, wi_cs, par_ope)
                End If
            ElseIf kk > 1 Then
                att_operaz_2()
            End If
        ElseIf k = 5 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    LoopIndex = 1
                    ' A bound of 66 clears this division grid, against 117 after exercise 1's
                    ' larger division.
                    Do While LoopIndex <= 66
                        OperationBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).tag = ""
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    MainForm.curs.Visible = False
                    ' The first answer box receives the finished division before the
                    ' multiplication is asked for.
                    AnswerBoxes(1).Text = "868 : 7 = 124"
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Write the second operation in the second white box without the result and then press 'Enter'."
                    p_cons3(sq_scrivi_t, "", 3)
                    Dim eti_et As Object
                    ' Both factor orders of 124 x 6 are accepted, each with or without "=".
                    eti_et = {"124x6", "124x6=", "6x124", "6x124="}
                    att_scrivi_etich_mult_t2_3(eti_et, 2, True)
                End If
            ElseIf kk > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If
        ElseIf k = 6 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Work out the calculation on the grid paper (read the explanations on the side)."
                    p_cons3(sq_scrivi_t, spieg_operaz, 1)
                    Dim lim_se As Object
                    lim_se = {"1", "2", "4", "x", "6", "="}
                    Dim pos_x_tx_, pos_y_tx_ As Object
                    pos_x_tx_ = {2, 3, 4, 5, 4, 5}
                    pos_y_tx_ = {2, 2, 2, 2, 3, 3}
                    Dim mer_1, div_1, pun_1 As Object
                    mer_1 = {2}
                    div_1 = {4}
                    pun_1 = {4}
                    Dim en_ope_pos, wi_cs, he_cs, dim_fo As Object
                    Dim par_ope As Object
                    Dim eti_sul As Object
                    par_ope = 1
                    en_ope_pos = 6
                    wi_cs = 5
                    eti_sul = 14
                    p_operaz(310, 340, 30, 30, en_ope_pos, wi_cs, lim_se, pos_x_tx_, pos_y_tx_, mer_1, div_1, pun_1, eti_sul, par_ope)
                    Dim nr1_pos_, ris_pos_, tip_ris_ As Object
                    Dim uni_mp_ As Object
                    Dim eti_ris__ As Object
                    eti_ris__ = "Write the result"
                    ' 124 x 6 = 744, entered units first: 4 at column 4, 4 at column 3 and 7 at
                    ' column 2 on row 4.
                    lim_se = {"4", "4", "7"}
                    pos_x_tx_ = {4, 3, 2}
                    pos_y_tx_ = {4, 4, 4}
                    nr1_pos_ = New Integer(0) {}
                    uni_mp_ = {eti_ris__}
                    tip_ris_ = New Integer(0) {}
                    ' This step passes the result to att_operaz_virgola instead of att_operaz_2,
                    ' and its kk > 1 branch calls the same routine.
                    att_operaz_virgola(lim_se, pos_x_tx_, pos_y_tx_, nr1_pos_, uni_mp_, tip_ris_, en_ope_pos, wi_cs, par_ope)
                End If
            ElseIf kk > 1 Then
                att_operaz_virgola()
            End If
        ElseIf k = 7 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    LoopIndex = 1
                    Do While LoopIndex <= 30
                        OperationBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).tag = ""
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    MainForm.curs.Visible = False
                    AnswerBoxes(2).Text = "124 x 6 = 744"
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Write the third operation without the result in the third white card and then press 'Enter'."
                    p_cons3(sq_scrivi_t, "", 3)
                    Dim eti_op As Object
                    ' Only the minuend-first order of the subtraction is accepted.
                    eti_op = {"868-744", "868-744="}
                    att_scrivi_etich_mult_t2_3(eti_op, 3, True)
                End If
            ElseIf kk > 1 Then
                att_scrivi_etich_mult_t2_3()
            End If
        ElseIf k = 8 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Work out the calculation on the grid paper (read the explanations on the side)."
                    p_cons3(sq_scrivi_t, spieg_operaz, 1)
                    Dim lim_se As Object
                    ' 868 fills row 2 at columns 2 to 4 with "-" at column 5. 744 fills row 3 at
                    ' the same columns with "=" at 5, and both numbers are aligned because each
                    ' has three digits.
                    lim_se = {"8", "6", "8", "-", "7", "4", "4", "="}
                    Dim pos_x_tx_, pos_y_tx_ As Object
                    pos_x_tx_ = {2, 3, 4, 5, 2, 3, 4, 5}
                    pos_y_tx_ = {2, 2, 2, 2, 3, 3, 3, 3}
                    Dim mer_1, div_1, pun_1 As Object
                    mer_1 = {2}
                    div_1 = {4}
                    pun_1 = {4}
                    Dim en_ope_pos, wi_cs, he_cs, dim_fo As Object
                    Dim par_ope As Object
                    Dim eti_sul As Object
                    par_ope = 1
                    en_ope_pos = 6
                    wi_cs = 5
                    eti_sul = 18
                    p_operaz(300, 380, 30, 30, en_ope_pos, wi_cs, lim_se, pos_x_tx_, pos_y_tx_, mer_1, div_1, pun_1, eti_sul, par_ope)
                    Dim nr1_pos_, ris_pos_, tip_ris_ As Object
                    Dim uni_mp_ As Object
                    Dim eti_ris__ As Object
                    eti_ris__ = "Write the result"
                    ' 868 - 744 = 124, entered as 4, 2, 1 from column 4 leftwards on row 4.
                    lim_se = {"4", "2", "1"}
                    pos_x_tx_ = {4, 3, 2}
                    pos_y_tx_ = {4, 4, 4}
                    nr1_pos_ = New Integer(0) {}
                    uni_mp_ = {eti_ris__}
                    tip_ris_ = New Integer(0) {}
                    att_operaz_virgola(lim_se, pos_x_tx_, pos_y_tx_, nr1_pos_, uni_mp_, tip_ris_, en_ope_pos, wi_cs, par_ope)
                End If
            ElseIf kk > 1 Then
                att_operaz_virgola()
            End If
        ElseIf k = 9 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    LoopIndex = 1
                    ' This is the same cleanup as before the third operation, again with a bound
                    ' of 30.
                    Do While LoopIndex <= 30
                        OperationBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).tag = ""
                        LoopIndex = LoopIndex + 1
                    Loop
                    LoopIndex = 1
                    Do While LoopIndex <= 10
                        LineBoxes(LoopIndex).visible = False
                        LoopIndex = LoopIndex + 1
                    Loop
                    MainForm.curs.Visible = False
                    AnswerBoxes(3).Text = "868 - 744 = 124"
                    Dim sq_scrivi_t As Object
                    sq_scrivi_t = "Complete the card with the answer."
                    p_cons3(sq_scrivi_t, spieg_scrivi_etich_mezzo_t, 1)
                    Dim numero As String
                    Dim seguito As String
                    numero = "124"
                    seguito = " euros."
                    ' This is exercise 2's only answer card: the profit 124 goes to Cards(5) with
                    ' False, and the continuation branch repeats the same arguments.
                    att_scrivi_etich_mezzo_t(numero, Cards(5), seguito, 7, False)
                End If
            ElseIf kk > 1 Then
                Dim numero As String
                Dim seguito As String
                numero = "124"
                seguito = " euros."
                att_scrivi_etich_mezzo_t(numero, Cards(5), seguito, 7, False)
            End If
        ElseIf k = 10 Then
            Dim kk As Object
            kk = sotto_es
            If kk = 1 Then
                Dim mem01 As Object
                mem01 = memorizza(, , , , , , , , , , , True)
                If mem01 = "inizio" Then
                    ' This closing step matches step 11 of exercise 1.
                    Dim sq_scrivi As Object
                    sq_scrivi = "The problem is finished, you may proceed."
                    p_cons1(sq_scrivi)
                    att_niente()
                End If
            ElseIf kk > 1 Then
                att_niente()
            End If
        End If
    End Sub

    ''' <summary>
    ''' esercizio03 to esercizio12 have empty bodies; prep_int gives them a step count of 0, and
    ''' ult_eserc stops at 2.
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
    ''' Branches on whether MainForm.rit is visible. When it is hidden, p_schermo is called. When it
    ''' is visible, n_intervento is reset to 0, scarica_tutto runs, and ritorno re-enters the
    ''' current exercise step.
    ''' </summary>
    Sub inizio()
        Dim vero As Boolean
        vero = True
        ' Case Is = Not vero compares with False, so the two cases cover both Boolean values and
        ' exactly one branch runs.
        Select Case MainForm.rit.Visible
            Case Is = Not vero
                p_schermo()
            Case Is = vero
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' eserc(n) holds each exercise's step count: 11 and 10 match the highest ActiveStep branch in
    ''' esercizio01 and esercizio02, and 0 marks the empty ones.
    ''' </summary>
    Sub prep_int()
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
        ' ult_eserc is the last populated exercise. esercx, ActiveStep, sotto_es and
        ' sotto_sotto_es all restart at 1 and NumberOfItems at 0 before prep_intervento is called.
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' A Sub without an access modifier in a Module is Public, so this wrapper lets other code
    ''' reach the Private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc = 2, esercx 1
        ' gives 1 and esercx 2 gives 0. The integer result is converted implicitly for the text
        ' property.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so nothing runs; values 3 to 12 reach the
        ' empty routines.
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
