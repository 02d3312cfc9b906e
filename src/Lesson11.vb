''' <summary>
''' These are exercises on dividing by 10. Each esercizioNN selects the step on ActiveStep and the
''' sub-step on sotto_es. Only sub-step 1 lays out the screen.
''' </summary>
Module Lesson11

    ''' <summary>
    ''' Removing the final zero turns 320 into 32. Two questions follow on what the 3 hundreds and
    ''' the 2 tens became (3 tens, 2 units).
    ''' </summary>
    Private Sub esercizio01()
        ' The three steps run in order: typing 320 without its zero, a choice about the hundreds,
        ' then a choice about the tens.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Each Case block has its own scope, which lets every step declare es,
                        ' press_invio and its layout names again. Names declared without a type
                        ' are Object.
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        ' The screen is laid out only when memorizza, called with just its 12th
                        ' argument True, returns "inizio". On any other result this call lays out
                        ' nothing.
                        If es = "inizio" Then
                            Dim a1, a2, altez, largh, npos_x, npos_y, testo, fo, c, b
                            'scrittura di una spiegazione
                            a1 = "Write in the label on the right the same number as in the label on the left, removing the final zero, and then press 'Enter'."
                            ' Every typing and table step takes a2 from
                            ' prep_testo.spieg_scrivi_tab_t_3. The choice steps pass an empty a2
                            ' instead.
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            ' The single-number and choice screens pass 14, 12, 8 and a final 2 to
                            ' p_cons8. The table screens pass 12, 10, 3 and 1.
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            'scrittura casella di testo
                            largh = {120}
                            ' The size is given once for both boxes: 50 high and, from largh
                            ' above, 120 wide.
                            altez = {50}
                            ' The last two arguments, 1 and 2, match the two entries of testo: the
                            ' given number and the empty answer box.
                            npos_x = calc_posx(110, 150, 1, 2)
                            npos_y = calc_posy(170, 38, 1, 2)
                            testo = {"320", ""}
                            ' The font size is 24 multiplied by FontScale, so it follows the same
                            ' scale as the other screens.
                            fo = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            c = {Color.Yellow}
                            b = {Color.Black}
                            ' The colour, border and font arrays each hold one element, although
                            ' testo has two entries.
                            p_t8(altez, largh, testo, npos_x, npos_y, c, b, fo)

                            'attivazione scrittura
                            Dim po_sc = {2}, va_sc = {"32"}
                            ' va_sc and po_sc are parallel. va_sc(i) is the text expected at entry
                            ' po_sc(i) of testo, which here is the empty second box. 32 is 320
                            ' without its final zero. In this module t8_t is passed after p_t8,
                            ' and Cards after p_t_7.
                            att_scrivi_tab_t_3(va_sc, po_sc, t8_t, True)
                        End If
                    ' Later sub-steps call the same routine with zeros in place of arrays. Nothing
                    ' from sub-step 1 is laid out again.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            ' Step 2 asks about the hundreds of 320. No ct items are hidden and scarica_es is not
            ' called before the choices are laid out.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        ' The second memorizza call also runs here, but only es decides whether
                        ' anything is laid out.
                        If es = "inizio" Then
                            Dim a1, a2
                            ' The prompt depends on step 1: the pupil has just turned 320 into 32.
                            a1 = "By removing one zero, the number has changed. Before, there were 3 hundreds; what have the 3 hundreds become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            ' testo_c is an Object array of plain strings. The order of its
                            ' entries decides the number passed to att_risposta_c.
                            testo_c = New Object() {"3 tens", "3 hundreds", "3 units"}
                            largh = {180}
                            altez = {60}
                            ' The last two arguments, 1 and 3, match the three entries of testo_c.
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            ' testo_r refers to the same array as testo_c; arrays are assigned by
                            ' reference.
                            testo_r = testo_c
                            ' Text size 18 is used for the short place-value choices. The rule
                            ' questions and the questions on 1 tenth and 1 unit use 12.
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' The first argument is the 1-based position in testo_c of the right
                            ' choice. Here it is "3 tens", because in 320 → 32 the 3 hundreds
                            ' become 3 tens. Reordering testo_c means changing this number.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps call the choice handler with zeros, as the typing steps
                        ' do with att_scrivi_tab_t_3.
                        att_risposta_c(0, 0)
                End Select
            ' Step 3 asks about the tens of 320.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 2 tens; what have the two tens become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            ' ct(1) to ct(3) are hidden before the new choices go up. The first
                            ' choice step of esercizio02, 04, 05, 07 and 08 hides only ct(1) and
                            ' ct(2).
                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            ' The right choice is placed last here: the answer "2 units" is the
                            ' third entry.
                            testo_c = New Object() {"2 tens", "2 hundreds", "2 units"}
                            largh = {180}
                            altez = {60}
                            ' These layout values are the same as in step 2, so the three choices
                            ' take the same places.
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' The 3 is the position in testo_c of the right choice. In 320 → 32
                            ' the 2 tens become 2 units, which is the third entry. This is the
                            ' only question in this module whose right answer is not first.
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' This is the same sequence as esercizio01 with 5430 → 543. It has three place-value questions
    ''' (5 thousands → 5 hundreds, 4 hundreds → 4 tens, 3 tens → 3 units) and then the general rule.
    ''' </summary>
    Private Sub esercizio02()
        ' There are five steps: typing 5430 → 543, three place-value questions (thousands,
        ' hundreds, tens), and the general rule.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2, altez, largh, npos_x, npos_y, testo, fo, c, b
                            'scrittura di una spiegazione
                            a1 = "Write in the label on the right the same number as in the label on the left, removing the final zero, and then press 'Enter'."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            'scrittura casella di testo
                            largh = {120}
                            altez = {50}
                            npos_x = calc_posx(110, 150, 1, 2)
                            npos_y = calc_posy(170, 38, 1, 2)
                            ' The given number has a final zero. Removing it must leave 543, which
                            ' is the expected text below.
                            testo = {"5430", ""}
                            fo = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            c = {Color.Yellow}
                            b = {Color.Black}
                            p_t8(altez, largh, testo, npos_x, npos_y, c, b, fo)

                            'attivazione scrittura
                            Dim po_sc = {2}, va_sc = {"543"}
                            ' 543 is 5430 without its final zero. It goes into the empty second
                            ' box, at position 2 in testo.
                            att_scrivi_tab_t_3(va_sc, po_sc, t8_t, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps re-enter the typing handler with zeros and rebuild
                        ' nothing.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            ' Step 2 asks about the thousands of 5430.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "By removing one zero, the number has changed. Before, there were 5 thousands; what have the 5 thousands become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            ' Only ct(1) and ct(2) are hidden here. Every later choice step of
                            ' this exercise hides ct(1) to ct(3).
                            For LoopIndex = 1 To 2
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            ' "5 hundreds" is placed first, and att_risposta_c(1, True) below
                            ' points at it.
                            testo_c = New Object() {"5 hundreds", "5 tens", "5 thousands"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "5 hundreds": each digit moves down one place when 5430 becomes
                            ' 543.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 3 asks about the hundreds of 5430.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 4 hundreds; what have the 4 hundreds become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"4 tens", "4 hundreds", "4 units"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "4 tens": the 4 in the hundreds place of 5430 is in the tens
                            ' place of 543.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4 asks about the tens of 5430.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 3 tens; what have the 3 tens become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"3 units", "3 tens", "3 hundreds"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "3 units": the 3 moves from the tens place to the units place.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 5 asks the general rule drawn from the three questions before it.
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "If we remove the final zero from a number, what happens to this number?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            ' The rule choices are longer than the place-value ones, which is why
                            ' dim_car drops to 12 below.
                            testo_c = New Object() {"It becomes 10 times smaller.", "It becomes 10 times bigger.", "It stays the same."}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 12
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "It becomes 10 times smaller", because 5430 ÷ 10 = 543.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' This is a table of ten whole numbers ending in 0, each divided by 10 by dropping that zero.
    ''' </summary>
    Private Sub esercizio03()
        ' There is a single table step, which matches eserc(3) = 1 in prep_int.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Table steps make only the first memorizza call, and es alone decides
                        ' whether the screen is laid out.
                        Dim es
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        If es = "inizio" Then
                            ' scarica_es is called only in step 1 of the three table exercises
                            ' (03, 06, 09). It runs before the explanation and the table are laid
                            ' out.
                            scarica_es()
                            'scrittura di una spiegazione
                            Dim a1, a2
                            a1 = "By removing the final zero from an integer, it becomes 10 times smaller, that is, it is divided by 10." & vbCr & "So carry out the following divisions by 10."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            ' The explanation uses the smaller p_cons8 values of the table
                            ' screens, 12, 10, 3 and 1, which leaves room for ten rows.
                            p_cons8(a1, 110, 12, 10, 3, True, a2, 1)

                            Dim testo_tx, npos_x_tx, npos_y_tx, co_tx, ft_tx, largh_tx, altez_tx
                            '*************************************
                            largh_tx = {200}
                            ' The rows are 45 high here. In the tables of esercizio06 and
                            ' esercizio09 they are 35.
                            altez_tx = {45}
                            ' 10 by 1 matches the ten entries of testo_tx, one row per division.
                            npos_x_tx = calc_posx(150, 50, 10, 1)
                            npos_y_tx = calc_posy(130, 40, 10, 1)
                            co_tx = {Color.Yellow}
                            ' Row 1 is shown already solved as the worked example. Rows 2 to 10
                            ' end in "=" and wait for the pupil's answer.
                            testo_tx = {"120:10=12", "1350:10=", "450:10=", "1650:10=", "400:10=", "700:10=", "4500:10=", "14500:10=", "100:10=", "2000:10="}
                            ' The font size is a plain number here, not an array of Font objects
                            ' as in the p_t8 screens.
                            ft_tx = 14
                            p_t_7(altez_tx, largh_tx, npos_x_tx, npos_y_tx, testo_tx, ft_tx, co_tx)

                            ' Positions start at 2 because row 1, "120:10=12", is already filled
                            ' in as the worked example. Each answer is the row's dividend without
                            ' its final zero. For example, row 8 is 14500 → 1450.
                            Dim po_sc = {2, 3, 4, 5, 6, 7, 8, 9, 10}, va_sc = {"135", "45", "165", "40", "70", "450", "1450", "10", "200"}
                            att_scrivi_tab_t_3(va_sc, po_sc, Cards, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps re-enter the handler with zeros, and the table from
                        ' sub-step 1 stays as it is.
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Placing the dot before the last digit turns 432 into 43.2. Each digit drops one place: 4
    ''' hundreds → 4 tens, 3 tens → 3 units, 2 units → 2 tenths.
    ''' </summary>
    Private Sub esercizio04()
        ' There are four steps: typing 432 → 43.2, then questions on the hundreds, tens and units
        ' of 432.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2, altez, largh, npos_x, npos_y, testo, fo, c, b
                            'scrittura di una spiegazione
                            a1 = "Write in the label on the right the same number as in the label on the left, placing the dot on the last digit — that is, after the 3 — and then press 'Enter'."
                            ' a2 is the same text from prep_testo as in the other typing steps.
                            ' Only a1 is specific to the dot.
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            'scrittura casella di testo
                            largh = {120}
                            altez = {50}
                            npos_x = calc_posx(110, 150, 1, 2)
                            npos_y = calc_posy(170, 38, 1, 2)
                            ' 432 has no final zero to remove, so dividing by 10 places the dot
                            ' before the last digit instead.
                            testo = {"432", ""}
                            fo = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            c = {Color.Yellow}
                            b = {Color.Black}
                            ' The layout is the same as in esercizio01 and 02, so the given number
                            ' and the answer box take the same places.
                            p_t8(altez, largh, testo, npos_x, npos_y, c, b, fo)

                            'attivazione scrittura
                            Dim po_sc = {2}, va_sc = {"43.2"}
                            ' The expected text uses a dot as the decimal separator, as the prompt
                            ' to the pupil does: 43.2.
                            att_scrivi_tab_t_3(va_sc, po_sc, t8_t, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps re-enter the typing handler with zeros.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            ' Step 2 asks about the hundreds of 432.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "By placing the dot, the number has changed. Before, there were 4 hundreds; what have the 4 hundreds become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            ' ct(1) and ct(2) are hidden before the first choice screen of this
                            ' exercise.
                            For LoopIndex = 1 To 2
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"4 tens", "4 units", "4 tenths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "4 tens": 4 hundreds in 432 become 4 tens in 43.2.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 3 asks about the tens of 432.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 3 tens; what have the 3 tens become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"3 units", "3 tens", "3 tenths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "3 units": in 43.2 the 3 stands just before the dot.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4 asks about the units, the digit that crosses the dot.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 2 units; what have the 2 units become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            ' The three choices are tenths, units and hundredths, so the pupil
                            ' must tell apart the two places after the dot.
                            testo_c = New Object() {"2 tenths", "2 units", "2 hundredths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "2 tenths": the 2 is now the first digit after the dot in 43.2.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' This uses 7531 → 753.1, with four place-value questions and then the general rule.
    ''' </summary>
    Private Sub esercizio05()
        ' There are six steps: typing 7531 → 753.1, four place-value questions from thousands down
        ' to units, then the rule.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2, altez, largh, npos_x, npos_y, testo, fo, c, b
                            'scrittura di una spiegazione
                            a1 = "Write in the label on the right the same number as in the label on the left, placing the dot on the last digit — that is, after the 3 — and then press 'Enter'."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            'scrittura casella di testo
                            largh = {120}
                            altez = {50}
                            npos_x = calc_posx(110, 150, 1, 2)
                            npos_y = calc_posy(170, 38, 1, 2)
                            ' 7531 ends in 1, not 0, so the dot is placed before the last digit
                            ' instead of removing a zero.
                            testo = {"7531", ""}
                            fo = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            c = {Color.Yellow}
                            b = {Color.Black}
                            p_t8(altez, largh, testo, npos_x, npos_y, c, b, fo)

                            'attivazione scrittura
                            Dim po_sc = {2}, va_sc = {"753.1"}
                            ' 753.1 is 7531 ÷ 10, written with a dot and expected in the second
                            ' box.
                            att_scrivi_tab_t_3(va_sc, po_sc, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            ' Step 2 asks about the thousands of 7531.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "By placing the dot, the number has changed. Before, there were 7 thousands; what have the 7 thousands become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            ' ct(1) and ct(2) are hidden, as in the first choice step of
                            ' esercizio02 and 04.
                            For LoopIndex = 1 To 2
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"7 hundreds", "7 tens", "7 units"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "7 hundreds": the leading 7 drops from thousands to hundreds.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 3 asks about the hundreds.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 5 hundreds; what have the 5 hundreds become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"5 tens", "5 units", "5 tenths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "5 tens": the 5 of 753.1 is in the tens place.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4 asks about the tens.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 3 tens; what have the 3 tens become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"3 units", "3 tens", "3 tenths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "3 units": the 3 now stands just before the dot.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 5 asks about the single unit, which crosses the dot.
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there was 1 unit; what has the 1 unit become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"1 tenth", "1 unit", "1 hundredth"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            ' This question uses text size 12, where the earlier place questions
                            ' of this exercise use 18.
                            dim_car = 12
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "1 tenth": the last digit of 7531 is the only digit after the
                            ' dot in 753.1.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 6 asks the rule for placing the dot in a whole number.
            Case 6
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "If we place a dot on the last digit of a whole number, what happens to this number?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"It becomes 10 times smaller.", "It becomes 10 times bigger.", "It stays the same."}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 12
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "It becomes 10 times smaller", because 7531 ÷ 10 = 753.1.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' This is a table of whole numbers not ending in 0. Rows 9 and 10 are single digits whose
    ''' answers need a leading zero, so they get their own step.
    ''' </summary>
    Private Sub esercizio06()
        ' There are two steps on one table. Step 1 checks rows 2 to 8, and step 2 checks rows 9
        ' and 10 on the same table.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim es
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        If es = "inizio" Then
                            ' Only step 1 clears the screen. Step 2 depends on the table laid out
                            ' here still being present.
                            scarica_es()
                            'scrittura di una spiegazione
                            Dim a1, a2
                            a1 = "By placing the dot on the last digit of a whole number, it becomes 10 times smaller, that is, it is divided by 10." & vbCr & "Therefore, perform the following divisions by 10."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 12, 10, 3, True, a2, 1)

                            Dim testo_tx, npos_x_tx, npos_y_tx, co_tx, ft_tx, largh_tx, altez_tx
                            '*************************************
                            largh_tx = {200}
                            ' The rows are 35 high, smaller than the 45 in esercizio03, while the
                            ' same positions are used.
                            altez_tx = {35}
                            npos_x_tx = calc_posx(150, 50, 10, 1)
                            npos_y_tx = calc_posy(130, 40, 10, 1)
                            co_tx = {Color.Yellow}
                            ' Row 1, "125:10=12.5", is the worked example. Each answer keeps every
                            ' digit and puts a dot before the last one.
                            testo_tx = {"125:10=12.5", "1357:10=", "456:10=", "1652:10=", "403:10=", "705:10=", "4506:10=", "14507:10=", "3:10=", "7:10="}
                            ft_tx = 14
                            p_t_7(altez_tx, largh_tx, npos_x_tx, npos_y_tx, testo_tx, ft_tx, co_tx)

                            ' Rows 9 and 10 ("3:10=", "7:10=") are not asked here. Step 2 asks for
                            ' them after explaining the leading zero: 3 ÷ 10 = 0.3.
                            Dim po_sc = {2, 3, 4, 5, 6, 7, 8}, va_sc = {"135.7", "45.6", "165.2", "40.3", "70.5", "450.6", "1450.7"}
                            ' As in esercizio03, the table from p_t_7 is handed over as Cards.
                            att_scrivi_tab_t_3(va_sc, po_sc, Cards, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps re-enter the handler with zeros.
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
            ' Step 2 explains the leading zero and then checks the two single-digit rows left
            ' empty in step 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Attention: in these last two divisions, if we place the dot before the last digit, we must put a zero in front of it — that is, 3 ÷ 10 = 0.3."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            ' a2 is the same prep_testo text, so the instruction for typing is
                            ' repeated with the new warning.
                            p_cons8(a1, 110, 12, 10, 3, True, a2, 1)

                            ' This step lays out no table. Positions 9 and 10 point at rows set by
                            ' p_t_7 in step 1, and scarica_es is not called again before they are
                            ' used.
                            Dim po_sc = {9, 10}, va_sc = {"0.3", "0.7"}
                            ' The answers are 0.3 and 0.7: a single digit divided by 10 has no
                            ' whole part, so 0 goes before the dot.
                            att_scrivi_tab_t_3(va_sc, po_sc, Cards, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Moving the dot one place left turns 43.2 into 4.32. Each digit drops one place, down to 2
    ''' tenths → 2 hundredths.
    ''' </summary>
    Private Sub esercizio07()
        ' There are four steps: typing 43.2 → 4.32, then questions on the tens, units and tenths
        ' of 43.2.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2, altez, largh, npos_x, npos_y, testo, fo, c, b
                            'scrittura di una spiegazione
                            a1 = "Write in the label on the right the same number as in the label on the left, moving the dot one place to the left — that is, after the 4 — and then press 'Enter'."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            'scrittura casella di testo
                            largh = {120}
                            altez = {50}
                            npos_x = calc_posx(110, 150, 1, 2)
                            npos_y = calc_posy(170, 38, 1, 2)
                            ' 43.2 is the result typed in esercizio04, so this exercise divides
                            ' that result by 10 again.
                            testo = {"43.2", ""}
                            fo = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            c = {Color.Yellow}
                            b = {Color.Black}
                            p_t8(altez, largh, testo, npos_x, npos_y, c, b, fo)

                            'attivazione scrittura
                            Dim po_sc = {2}, va_sc = {"4.32"}
                            ' 4.32 is 43.2 ÷ 10: the dot moves from after the 3 to after the 4.
                            att_scrivi_tab_t_3(va_sc, po_sc, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            ' Step 2 asks about the tens of 43.2.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "By moving the dot, the number has changed. Before, there were 4 tens; what have the 4 tens become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            ' ct(1) and ct(2) are hidden before the first choice screen.
                            For LoopIndex = 1 To 2
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"4 units", "4 tens", "4 tenths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "4 units": the 4 now stands before the dot in 4.32.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 3 asks about the units of 43.2.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 3 units; what have the 3 units become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"3 tenths", "3 units", "3 hundredths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "3 tenths": the 3 becomes the first digit after the dot.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4 asks about the tenths.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 2 tenths; what have the 2 tenths become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"2 hundredths", "2 tenths", "2 units"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "2 hundredths": the 2 moves from the first place after the dot
                            ' to the second.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

        End Select


    End Sub

    ''' <summary>
    ''' This uses 753.1 → 75.31, with four place-value questions and then the general rule.
    ''' </summary>
    Private Sub esercizio08()
        ' There are six steps: typing 753.1 → 75.31, four place-value questions, then the rule for
        ' decimals.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2, altez, largh, npos_x, npos_y, testo, fo, c, b
                            'scrittura di una spiegazione
                            a1 = "Write in the label on the right the same number as in the label on the left, moving the dot one place to the left — that is, after the 5 — and then press 'Enter'."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            'scrittura casella di testo
                            largh = {120}
                            altez = {50}
                            npos_x = calc_posx(110, 150, 1, 2)
                            npos_y = calc_posy(170, 38, 1, 2)
                            ' 753.1 is the result typed in esercizio05, carried one more division
                            ' by 10.
                            testo = {"753.1", ""}
                            fo = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            c = {Color.Yellow}
                            b = {Color.Black}
                            p_t8(altez, largh, testo, npos_x, npos_y, c, b, fo)

                            'attivazione scrittura
                            Dim po_sc = {2}, va_sc = {"75.31"}
                            ' 75.31 is 753.1 ÷ 10: the dot moves one place left, to after the 5.
                            att_scrivi_tab_t_3(va_sc, po_sc, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            ' Step 2 asks about the hundreds of 753.1.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "By moving the dot, the number has changed. Before, there were 7 hundreds; what have the 7 hundreds become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            ' ct(1) and ct(2) are hidden before the first choice screen.
                            For LoopIndex = 1 To 2
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"7 tens", "7 units", "7 hundreds"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "7 tens": the 7 drops from hundreds to tens.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 3 asks about the tens.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 5 tens; what have the 5 tens become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"5 units", "5 tens", "5 tenths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "5 units": the 5 now stands before the dot.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4 asks about the units.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there were 3 units; what have the 3 units become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"3 tenths", "3 units", "3 hundredths"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 18
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "3 tenths": the 3 crosses to just after the dot.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 5 asks about the tenth.
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Before, there was 1 tenth; what has the 1 tenth become now?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"1 hundredth", "1 unit", "1 tenth"}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            ' This question uses text size 12, as the 1-unit question in
                            ' esercizio05 does.
                            dim_car = 12
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "1 hundredth": in 75.31 the 1 is the second digit after the
                            ' dot.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 6 asks the rule for moving the dot in a decimal number.
            Case 6
                Select Case sotto_es
                    Case 1
                        Dim es, press_invio
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        press_invio = memorizza(, , , , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "If we move the dot one place to the left in a decimal number, what happens to this number?"
                            a2 = ""
                            p_cons8(a1, 110, 14, 12, 8, True, a2, 2)

                            For LoopIndex = 1 To 3
                                ct(LoopIndex).visible = False
                            Next

                            Dim testo_c, testo_r, ed_x, ed_y, largh, altez, dim_car
                            testo_c = New Object() {"It becomes 10 times smaller.", "It becomes 10 times bigger.", "It stays the same."}
                            largh = {180}
                            altez = {60}
                            ed_x = calc_posx(5, 180, 1, 3)
                            ed_y = calc_posy(230, 60, 1, 3)
                            testo_r = testo_c
                            dim_car = 12
                            p_c_6(altez, largh, ed_x, ed_y, dim_car, testo_r)
                            ' 1 is "It becomes 10 times smaller", because 753.1 ÷ 10 = 75.31.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' This is a table of decimals divided by 10. Rows 9 and 10 need one and two leading zeros, and
    ''' each is asked in a step of its own.
    ''' </summary>
    Private Sub esercizio09()
        ' There are three steps on one table. Step 1 checks rows 2 to 8, step 2 checks row 9 and
        ' step 3 checks row 10.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim es
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        If es = "inizio" Then
                            ' Only step 1 clears the screen. Steps 2 and 3 check rows of this same
                            ' table.
                            scarica_es()
                            'scrittura di una spiegazione
                            Dim a1, a2
                            a1 = "If we move the dot one place to the left in a decimal number, it becomes 10 times smaller, that is, it is divided by 10." & vbCr & "So perform the following divisions by 10."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 12, 10, 3, True, a2, 1)

                            Dim testo_tx, npos_x_tx, npos_y_tx, co_tx, ft_tx, largh_tx, altez_tx
                            '*************************************
                            largh_tx = {200}
                            altez_tx = {35}
                            npos_x_tx = calc_posx(150, 50, 10, 1)
                            npos_y_tx = calc_posy(130, 40, 10, 1)
                            co_tx = {Color.Yellow}
                            ' Rows 1 to 8 start from the results of rows 1 to 8 in esercizio06,
                            ' and row 10, 0.7, is its last result. Each is divided by 10 once
                            ' more.
                            testo_tx = {"12.5:10=1.25", "135.7:10=", "45.6:10=", "165.2:10=", "40.3:10=", "70.5:10=", "450.6:10=", "1450.7:10=", "2.3:10=", "0.7:10="}
                            ft_tx = 14
                            p_t_7(altez_tx, largh_tx, npos_x_tx, npos_y_tx, testo_tx, ft_tx, co_tx)

                            ' Rows 9 and 10 need extra leading zeros and are asked in steps 2 and
                            ' 3. Each answer here moves the dot one place left and keeps any zero
                            ' that ends up after it, e.g. 40.3 → 4.03.
                            Dim po_sc = {2, 3, 4, 5, 6, 7, 8}, va_sc = {"13.57", "4.56", "16.52", "4.03", "7.05", "45.06", "145.07"}
                            ' The handler gets the table as Cards, as in the other table steps.
                            att_scrivi_tab_t_3(va_sc, po_sc, Cards, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps re-enter the handler with zeros.
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
            ' Step 2 checks row 9 only, after a warning about the single leading zero.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim es
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Attention: in this division, if we place the decimal point before the last digit, we must put a zero in front of it — that is, 2.3 ÷ 10 = 0.23."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 12, 10, 3, True, a2, 1)

                            ' This is row 9 of the table from step 1, "2.3:10=". Moving the dot
                            ' past the 2 leaves nothing before it, so one zero goes in front:
                            ' 0.23.
                            Dim po_sc = {9}, va_sc = {"0.23"}
                            ' Only position 9 is checked. Rows 2 to 8 were checked in step 1, and
                            ' row 10 is left for step 3.
                            att_scrivi_tab_t_3(va_sc, po_sc, Cards, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
            ' Step 3 checks row 10 only, the case that needs a zero after the dot as well.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim es
                        '**********************************
                        es = memorizza(, , , , , , , , , , , True)
                        If es = "inizio" Then
                            Dim a1, a2
                            a1 = "Attention: in this division, if we place the decimal point before the last digit, we must put another zero in front of it — that is, 0.7 ÷ 10 = 0.07."
                            a2 = prep_testo.spieg_scrivi_tab_t_3
                            p_cons8(a1, 110, 12, 10, 3, True, a2, 1)

                            ' This is row 10, "0.7:10=". The dot moves past the existing zero, so
                            ' one more zero goes between the dot and the 7: 0.07.
                            Dim po_sc = {10}, va_sc = {"0.07"}
                            ' This is the last check of the exercise. eserc(9) = 3 matches these
                            ' three steps.
                            att_scrivi_tab_t_3(va_sc, po_sc, Cards, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
        End Select


    End Sub

    ''' <summary>
    ''' esercizio10 to 12 have no steps. prep_int gives them a count of 0, and ult_eserc stops at 9.
    ''' </summary>
    Private Sub esercizio10()

    End Sub

    ''' <summary>
    ''' This body is empty as well. ritorno reaches it only when esercx is 11.
    ''' </summary>
    Private Sub esercizio11()

    End Sub

    ''' <summary>
    ''' This body is empty as well. ritorno reaches it only when esercx is 12.
    ''' </summary>
    Private Sub esercizio12()

    End Sub

    Public Sub inizio()
        ' This is a Select on a Boolean. If rit is hidden, p_schermo runs. If rit is visible,
        ' n_intervento is reset to 0 and the current exercise is run again through ritorno, after
        ' scarica_tutto.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                ' ActiveStep, sotto_es and esercx are not reset here, so ritorno goes back to the
                ' same exercise and step.
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        ' Each value equals the number of ActiveStep cases in the matching esercizioNN. For
        ' example, esercizio02 has Cases 1 to 5 and gets 5, and esercizio03 has a single table
        ' step and gets 1. Keep them equal when a step is added or removed.
        eserc(1) = 3
        eserc(2) = 5
        eserc(3) = 1
        eserc(4) = 4
        eserc(5) = 6
        eserc(6) = 2
        eserc(7) = 4
        eserc(8) = 6
        eserc(9) = 3
        ' Exercises 10 to 12 have empty bodies, so they get a count of 0.
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 9 is the highest exercise that has steps. With esercx = 1 the counter set in ritorno
        ' shows 9 - 1 = 8.
        ult_eserc = 9
        ' Starting at exercise 1 makes ritorno run esercizio01 first.
        esercx = 1
        ' Steps and sub-steps start at 1 to match Case 1 in every esercizioNN.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' prep_intervento runs last, after the counts, esercx and the step counters are set.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' This is the public entry point for events. It only runs the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()

    End Sub
    Private Sub ritorno()
        ' This shows how many exercises come after the current one: 8 on the first, 0 on the
        ' ninth.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values outside 1 to 12 match no case and run no exercise.
        Select Case esercx
            ' Each case calls the esercizioNN with the same number, and that routine then reads
            ' ActiveStep and sotto_es itself.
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
            ' Cases 10 to 12 reach empty routines, so nothing is laid out for them.
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
        End Select
    End Sub

End Module
