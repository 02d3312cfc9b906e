''' <summary>
''' Runs a sequence of exercises on the invariant property of division, in which divisions are
''' rewritten by scaling both terms, their results are typed, and true statements about them are
''' chosen. prep_int records how many steps each exercise has, resets the shared position counters
''' (esercx, ActiveStep, sotto_es) and calls prep_intervento. ritorno then dispatches on esercx to
''' one esercizioNN routine, which branches on ActiveStep and sotto_es. On sub-step 1, and only when
''' memorizza returns "inizio", that routine posts an instruction with p_cons8, lays out a card
''' table (p_t_7) or choice panels (p_c_6), and registers the expected answers with
''' att_scrivi_tab_ucase_t_3 or att_risposte_c. Every exercise reads and writes shared state held
''' outside this module, such as Cards and the step counters, so calls must follow that order.
''' </summary>
Module Lesson13

    ''' <summary>
    ''' Has three steps: rewrite divisions by doubling both terms, type every result, then pick the
    ''' conclusion. Each step follows the same pattern of setup on sub-step 1 and a zero-argument
    ''' call on later sub-steps.
    ''' </summary>
    Private Sub esercizio01()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                ' The setup block runs only when this memorizza call returns "inizio". Any other
                ' return value skips the instruction, the layout and the answer registration.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Rewrite in the right column the divisions from the left column by multiplying both terms of the division by two, as you can see in the example in the first row.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' The 10 strings fill a grid of 5 rows by 2 columns in pairs: the left cell
                    ' holds the original division and the right cell is either the worked example
                    ' ("8:4=") or empty. Cards 4, 6, 8 and 10 are therefore the blanks.
                    p_t_7({40}, {150}, calc_posx(100, 200, 5, 2), calc_posy(120, 60, 5, 2), {"4:2=", "8:4=", "6:2=", "", "6:3=", "", "8:4=", "", "9:3=", ""}, 18, {Color.Yellow})
                    ' Expected answers line up with cards 4, 6, 8 and 10 in order. For example,
                    ' row 2 "6:2=" doubled gives "12:4=" on card 4, and row 5 "9:3=" gives "18:6="
                    ' on card 10.
                    att_scrivi_tab_ucase_t_3({"12:4=", "12:6=", "16:8=", "18:6="}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                ' On sub-steps after the first, the same routine is called with zeros instead of
                ' setup data, so the table is not built again.
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf ActiveStep = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' Cards laid out in step 1 are reused here. All ten get the same background
                    ' because every cell now takes an answer.
                    For LoopIndex = 1 To 10
                        Cards(LoopIndex).BackColor = Color.Yellow
                    Next
                    p_cons8("Now write the results of the previous operations.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Indices 1 to 10 cover both columns, so each original and its doubled form
                    ' expect the same result. For example, cards 1 and 2 (4:2 and 8:4) both expect
                    ' "2", and cards 3 and 4 (6:2 and 12:4) both expect "3".
                    att_scrivi_tab_ucase_t_3({"2", "2", "3", "3", "2", "2", "2", "2", "3", "3"}, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf ActiveStep = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("By multiplying both the dividend and the divisor by 2, what do you notice? Choose the correct answer.", 100, 14, 12, 1, True, "", 1)
                    p_c_6({60}, {460}, calc_posx(50, 180, 2, 1), calc_posy(450, 40, 2, 1), 14, {"I notice that the results have stayed the same.", "I notice that the results have changed."})
                    ' {1} marks the first panel, "results have stayed the same", as the answer,
                    ' which matches the equal pairs typed in step 2.
                    att_risposte_c({1}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        End If
    End Sub


    Private Sub esercizio02()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Rewrite in the right column the divisions from the left column by multiplying both terms of the division by 3, as you can see in the example in the first row.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Same grid as exercise 1, with the terms tripled instead of doubled. The
                    ' example row shows "4:2=" becoming "12:6=".
                    p_t_7({40}, {180}, calc_posx(100, 200, 5, 2), calc_posy(120, 60, 5, 2), {"4:2=", "12:6=", "6:2=", "", "6:3=", "", "8:1=", "", "9:3=", ""}, 18, {Color.Yellow})
                    ' Each blank expects its row tripled. For example, "8:1=" in row 4 becomes
                    ' "24:3=" on card 8.
                    att_scrivi_tab_ucase_t_3({"18:6=", "18:9=", "24:3=", "27:9="}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf ActiveStep = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    For LoopIndex = 1 To 10
                        Cards(LoopIndex).BackColor = Color.Yellow
                    Next
                    p_cons8("Now write the results of the previous operations.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Cards 7 and 8 expect "8" because 8:1 and its tripled form 24:3 both equal 8.
                    ' Every other pair repeats exercise 1's results.
                    att_scrivi_tab_ucase_t_3({"2", "2", "3", "3", "2", "2", "8", "8", "3", "3"}, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf ActiveStep = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Think and click on the statements written in the grey panels that are true.", 100, 14, 12, 1, True, "", 1)
                    Dim a1 As Object = "By multiplying by 3, the results have stayed the same."
                    Dim b1 As Object = "By multiplying by 3, the results have changed."
                    Dim c1 As Object = "If I had multiplied by 4, the results would have stayed the same."
                    Dim d1 As Object = "If I had multiplied by 4, the results would have changed."
                    Dim e1 As Object = "If I had multiplied by any number, the results would have stayed the same."
                    Dim f1 As Object = "If I had multiplied by any number, the results would not have stayed the same."
                    ' Six statements are stacked in one column (calc_posx/calc_posy with 6 rows, 1
                    ' column) at a smaller font of 10 so that all of them fit.
                    p_c_6({30}, {550}, calc_posx(5, 180, 6, 1), calc_posy(410, 30, 6, 1), 10, {a1, b1, c1, d1, e1, f1})
                    ' Several answers are correct here. Indices 1, 3 and 5 are the statements
                    ' saying the result stays the same when multiplying by 3, by 4, or by any
                    ' number.
                    att_risposte_c({1, 3, 5}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio03()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Rewrite in the right column the divisions from the left column by dividing both terms of the division by 2, as you can see in the example in the first row.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Reverses exercise 1: the left column holds the doubled divisions, and the
                    ' blanks expect them halved.
                    p_t_7({40}, {180}, calc_posx(100, 200, 5, 2), calc_posy(120, 60, 5, 2), {"8:4=", "4:2=", "12:4=", "", "12:6=", "", "16:8=", "", "18:6=", ""}, 18, {Color.Yellow})
                    ' For example, "12:4=" in row 2 halved gives "6:2=" on card 4.
                    att_scrivi_tab_ucase_t_3({"6:2=", "6:3=", "8:4=", "9:3="}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf ActiveStep = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    For LoopIndex = 1 To 10
                        Cards(LoopIndex).BackColor = Color.Yellow
                    Next
                    p_cons8("Now write the results of the previous operations.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' The results are identical to exercise 1's step 2, because the pairs here are
                    ' the same divisions in reverse order.
                    att_scrivi_tab_ucase_t_3({"2", "2", "3", "3", "2", "2", "2", "2", "3", "3"}, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf ActiveStep = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Think and click on the statements written in the grey panels that are true.", 100, 14, 12, 1, True, "", 1)
                    Dim a1 As Object = "By dividing by 2, the results have stayed the same."
                    Dim b1 As Object = "By dividing by 2, the results have changed."
                    Dim c1 As Object = "If I had divided by 4, the results would have stayed the same."
                    Dim d1 As Object = "If I had divided by 4, the results would have changed."
                    Dim e1 As Object = "If I had divided by any number, the results would have stayed the same."
                    Dim f1 As Object = "If I had divided by any number, the results would not have stayed the same."
                    p_c_6({30}, {550}, calc_posx(5, 180, 6, 1), calc_posy(410, 30, 6, 1), 10, {a1, b1, c1, d1, e1, f1})
                    ' As in exercise 2, the answer indices 1, 3 and 5 select the "stayed the same"
                    ' statements, here for dividing.
                    att_risposte_c({1, 3, 5}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        End If
    End Sub


    Private Sub esercizio04()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' The panel height passed here is 120, not 100, leaving room for the longer
                    ' instruction text.
                    p_cons8("The characteristic previously observed regarding divisions is called the INVARIANT PROPERTY of division. What does this property tell us? Click on the correct answer written in the grey panels.", 120, 14, 12, 1, True, "", 1)
                    Dim a1 As Object = "The INVARIANT PROPERTY says: by multiplying or dividing both terms of the division by the same number, the result does not change."
                    Dim b1 As Object = "The INVARIANT PROPERTY says: by swapping the two terms of the division, the result does not change."
                    ' The two panels are 100 high and stacked in one column, because each
                    ' statement runs over several lines.
                    p_c_6({100}, {550}, calc_posx(5, 180, 2, 1), calc_posy(150, 100, 2, 1), 14, {a1, b1})
                    ' Only the first panel counts as correct. The second panel describes swapping
                    ' the terms, which changes the result.
                    att_risposte_c({1}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio05()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Applying the invariant property, multiply both terms by 2 and write the result.", 120, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Unlike exercises 1 to 3, each blank expects the whole rewritten division
                    ' with its result in one entry. The example "70:5=" becomes "140:10=14".
                    p_t_7({40}, {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), {"70:5=", "140:10=14", "125:5=", "", "80:5=", "", "120:5=", "", "325:5", ""}, 18, {Color.Yellow})
                    ' Doubling makes every divisor 10. For example, "125:5=" on the left of row 2
                    ' expects "250:10=25" on card 4.
                    att_scrivi_tab_ucase_t_3({"250:10=25", "160:10=16", "240:10=24", "650:10=65"}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio06()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Applying the invariant property, divide both terms by 2 and write the result.", 120, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' The example "140:20=" halved gives "70:10=7", so each blank expects the
                    ' halved division with its result.
                    p_t_7({40}, {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), {"140:20=", "70:10=7", "300:20=", "", "1000:20=", "", "70:20=", "", "600:20=", ""}, 18, {Color.Yellow})
                    ' Halving can produce a decimal result. For example, "70:20=" becomes
                    ' "35:10=", which expects "35:10=3.5" on card 8.
                    att_scrivi_tab_ucase_t_3({"150:10=15", "500:10=50", "35:10=3.5", "300:10=30"}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio07()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Applying the invariant property, divide both terms by 2 and write the result.", 120, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Every divisor here is 4, so halving it leaves 2. For example, "140:4="
                    ' becomes "70:2=35".
                    p_t_7({40}, {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), {"140:4=", "70:2=35", "300:4=", "", "1000:4=", "", "100:4=", "", "600:4=", ""}, 18, {Color.Yellow})
                    ' For example, "300:4=" halves to "150:2=", which expects "150:2=75" on card
                    ' 4, and "100:4=" expects "50:2=25" on card 8.
                    att_scrivi_tab_ucase_t_3({"150:2=75", "500:2=250", "50:2=25", "300:2=150"}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio08()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Applying the invariant property, divide both terms by 10 and write the result.", 120, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Dividing both terms by 10 turns every divisor of 100 into 10. The example
                    ' row shows "1400:100=" becoming "140:10=14".
                    p_t_7({40}, {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), {"1400:100=", "140:10=14", "300:100=", "", "1000:100=", "", "2300:100=", "", "2400:100=", ""}, 18, {Color.Yellow})
                    ' For example, "2300:100=" becomes "230:10=", which expects "230:10=23" on
                    ' card 8.
                    att_scrivi_tab_ucase_t_3({"30:10=3", "100:10=10", "230:10=23", "240:10=24"}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio09()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Applying the invariant property, divide both terms by 10 and write the result.", 120, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Same scheme as exercise 8, with dividends that leave a decimal result. The
                    ' left column is 180 wide instead of 150, to fit the longer example
                    ' "145:10=14.5".
                    p_t_7({40}, {180}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), {"1450:100=", "145:10=14.5", "350:100=", "", "1230:100=", "", "2310:100=", "", "2460:100=", ""}, 18, {Color.Yellow})
                    ' For example, "1230:100=" becomes "123:10=", which expects "123:10=12.3" on
                    ' card 6. The decimal is written with a point.
                    att_scrivi_tab_ucase_t_3({"35:10=3.5", "123:10=12.3", "231:10=23.1", "246:10=24.6"}, {4, 6, 8, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub


    Private Sub esercizio10()

        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("To divide any number by 100, you simply need to divide it by 10 twice in a row. Now directly perform the following divisions.", 120, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    ' Every cell holds a division, laid out in a 5 by 2 grid with cards numbered 1
                    ' to 10. Only card 1 is already solved ("34500:100=345") as the example.
                    p_t_7({40}, {210}, calc_posx(50, 230, 5, 2), calc_posy(140, 60, 5, 2), {"34500:100=345", "2400:100=", "4500:100=", "2300:100=", "1450:100=", "150:100=", "260:100=", "5550:100=", "480:100=", "3470:100="}, 18, {Color.Yellow})
                    ' Nine answers map to cards 2 to 10 and contain only the result. For example,
                    ' card 2 "2400:100=" expects "24" and card 6 "150:100=" expects "1.5".
                    att_scrivi_tab_ucase_t_3({"24", "45", "23", "14.5", "1.5", "2.6", "55.5", "4.8", "34.7"}, {2, 3, 4, 5, 6, 7, 8, 9, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio11()

        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("To divide any number by 100, you simply need to divide it by 10 twice in a row. Now directly perform the following divisions.", 120, 12, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    p_t_7({40}, {220}, calc_posx(50, 240, 5, 2), calc_posy(140, 60, 5, 2), {"345:100=3.45", "2456:100=", "4527:100=", "234.5:100=", "145.6:100=", "15.45:100=", "15:100=", "5.5:100=", "7:100=", "0.5:100="}, 18, {Color.Yellow})
                    ' Dividends here include decimals and numbers smaller than 100, so results can
                    ' gain leading zeros. For example, card 7 "15:100=" expects "0.15" and card 10
                    ' "0.5:100=" expects "0.005".
                    att_scrivi_tab_ucase_t_3({"24.56", "45.27", "2.345", "1.456", "0.1545", "0.15", "0.055", "0.07", "0.005"}, {2, 3, 4, 5, 6, 7, 8, 9, 10}, Cards, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio12()

    End Sub


    Public Sub inizio()
        Dim rit_visibile As Boolean
        rit_visibile = MainForm.rit.Visible
        ' The choice depends on whether MainForm.rit is visible. When it is hidden, p_schermo is
        ' called. When it is shown, n_intervento is zeroed and scarica_tutto runs before ritorno
        ' re-enters the current exercise.
        Select Case rit_visibile
            Case Is = False
                Call p_schermo()
            Case Is = True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub


    Public Sub prep_int()
        ' Each value equals the number of ActiveStep branches in the matching exercise: 3 for
        ' exercises 1 to 3, 1 for 4 to 11, and 0 for 12, whose routine has no steps.
        eserc(1) = 3
        eserc(2) = 3
        eserc(3) = 3
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 0
        ' ult_eserc is set to 11, so exercise 12 lies beyond this value.
        ult_eserc = 11
        ' These counters are reset before prep_intervento runs, so ritorno starts from exercise 1,
        ' step 1, sub-step 1.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        Call prep_intervento()

    End Sub


    Public Sub ritorno_int()
        ' Public entry point that only forwards to the private dispatcher.
        Call ritorno()
    End Sub


    Private Sub ritorno()

        ' Shows how many exercises remain after the current one, computed as ult_eserc minus
        ' esercx. For example, with esercx = 1 it shows 10, and with esercx = 11 it shows 0.
        MainForm.conta_es.text = ult_eserc - (esercx)
        ' Values of esercx outside 1 to 12 match no case, so no exercise runs.
        Select Case esercx
            Case Is = 1
                esercizio01()
            Case Is = 2
                esercizio02()
            Case Is = 3
                esercizio03()
            Case Is = 4
                esercizio04()
            Case Is = 5
                esercizio05()
            Case Is = 6
                esercizio06()
            Case Is = 7
                esercizio07()
            Case Is = 8
                esercizio08()
            Case Is = 9
                esercizio09()
            Case Is = 10
                esercizio10()
            Case Is = 11
                esercizio11()
            Case Is = 12
                esercizio12()
        End Select


    End Sub

End Module
