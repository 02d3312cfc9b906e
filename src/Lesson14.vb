' Runs a lesson on place values from ten thousands up to millions as eight exercises built on an
' abacus, answer buttons and typed cards. prep_int stores the step count of each exercise in
' eserc, resets the shared counters and prepares the screen. inizio and ritorno_int both lead to
' ritorno, which picks the exercise from esercx. Each exercise reads the shared ActiveStep and
' sotto_es. On sub-step 1 it builds its screen only when memorizza returns "inizio" and then
' passes the expected answer to a checker routine. On later sub-steps it calls the same checker
' with zeroed arguments instead of rebuilding the screen.
Imports System.Globalization

Module Lesson14
    Private Sub esercizio01()
        Dim a = ActiveStep
        ' The accepted steps 1 to 3 match eserc(1) = 3 in prep_int; any other step leaves without
        ' drawing anything.
        If a <> 1 And a <> 2 And a <> 3 Then Exit Sub
        Dim s = sotto_es
        If s = 1 Then
            Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
            Dim memo2 = memorizza(, , , , , , , , , , , , , True) 'secondo refresh
            If memo1 = "inizio" Then
                scarica_es()
                Dim txt1
                ' Each ActiveStep value selects one question, and the same index also drives the
                ' abacus value and the correct answer below.
                If ActiveStep = 1 Then txt1 = "What is a ten thousand made of?"
                If ActiveStep = 2 Then txt1 = "What is a hundred thousand made of?"
                If ActiveStep = 3 Then txt1 = "What is a million made of?"
                Dim txt2 = "Click on the correct answer written on the buttons at the bottom."
                p_cons8(txt1, 70, 18, 12, 1, True, txt2, 3)

                ' Choose is 1-based, so step 2 picks 100000 for the abacus. Outside 1 to 3 it
                ' would return Nothing, but the guard above prevents that.
                Dim res = Choose(ActiveStep, 10000, 100000, 1000000)
                p_abaco(540, 350, 10, 450, 7, 0, res)

                Dim ccl = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                Dim pcx, pcy
                Dim ls = {180}, sz = {45}
                pcx = calc_posx(1, 180, 1, 3)
                ' The button row starts at y = 553, which is 598 minus the 45 height held in
                ' sz(0).
                pcy = calc_posy(598 - sz(0), 50, 1, 3)
                p_c(sz, ls, {"From ten thousands", "From one hundred thousands", "From one thousand thousands"}, pcx, pcy, {Color.DarkGray}, ccl)
                ' The correct button index equals the step, so step 3 expects the third caption.
                Dim ris = Choose(ActiveStep, 1, 2, 3)
                att_risposta_c(ris, True) 'prende la risposta dai comandi

            End If
        ElseIf s > 1 Then
            ' Later sub-steps reach the checker with zeros instead of rebuilding the question and
            ' its buttons.
            att_risposta_c(0, 0) 'prende la risposta dai comandi
        End If
    End Sub
    Private Sub esercizio02()
        ' memorizza is called before the step guard here, unlike esercizio01, so it runs even for
        ' steps this exercise rejects.
        Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
        Dim memo2 = memorizza(, , , , , , , , , , , , , True) 'secondo refresh
        Dim a = ActiveStep
        ' Steps 1 to 4 match eserc(2) = 4; each step targets a different rod, from thousands up to
        ' millions.
        If a <> 1 And a <> 2 And a <> 3 And a <> 4 Then Exit Sub
        Dim s = sotto_es
        If s = 1 Then
            If memo1 = "inizio" Then

                scarica_es()
                Dim txt1
                If ActiveStep = 1 Then txt1 = "Place a bead on the thousands rod and then press the 'Enter' key (read the instructions beside)."
                If ActiveStep = 2 Then txt1 = "Place a bead on the ten‑thousands rod."
                If ActiveStep = 3 Then txt1 = "Place a bead on the hundred‑thousands rod."
                If ActiveStep = 4 Then txt1 = "Place a bead on the millions rod."
                Dim txt2 = spieg_abaco
                p_cons8(txt1, 90, 18, 12, 9, True, txt2, 3)
                ' The last argument 0 draws an empty abacus for the pupil to fill, unlike the
                ' exercises that pass a number to display.
                p_abaco(540, 350, 10, 450, 7, 0, 0)
                Dim num1
                ' num1 is the place value of the rod named in the prompt, e.g. step 3 gives 100000
                ' for the hundred-thousands rod, and it is the value the checker expects.
                If ActiveStep = 1 Then num1 = 1000
                If ActiveStep = 2 Then num1 = 10000
                If ActiveStep = 3 Then num1 = 100000
                If ActiveStep = 4 Then num1 = 1000000
                att_abaco_mod_ok2(num1, 7, 0, True)

            End If
        ElseIf s > 1 Then
            att_abaco_mod_ok2(num, 7, 0, True)
        End If
    End Sub
    Private Sub esercizio03()
        Dim a = ActiveStep
        If a <> 1 And a <> 2 And a <> 3 And a <> 4 Then Exit Sub
        Dim s = sotto_es
        If s = 1 Then
            Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
            If memo1 = "inizio" Then

                scarica_es()
                Dim txt1 = "Write on the yellow label at the bottom the number represented on the abacus (Put the comma that separates the thousands as shown on the orange label at the top) and then press 'Enter'."
                ' Only step 1 mentions the orange label, because it is the step that gives the
                ' formatting hint.
                If ActiveStep > 1 Then
                    txt1 = "Write the number represented on the abacus and then press 'Enter'."
                End If
                p_cons8(txt1, 90, 12, 12, 8, True, spieg_scrivi_tab_t_3, 2)
                ' Step 4 puts 1250000 on the abacus, and the answer the pupil must type is
                ' "1,250,000".
                Dim ris = Choose(ActiveStep, 1350, 12500, 183300, 1250000)
                p_abaco(540, 350, 10, 450, 7, 0, ris)
                ' From step 2 on, abaco_rappr_num is also called with the same value; step 1
                ' relies on p_abaco alone.
                If ActiveStep > 1 Then
                    abaco_rappr_num(pt, 7, 0, ris)
                End If
                lt(8).BackColor = Color.Orange
                ' The orange label shows the answer already formatted as a model for the comma
                ' style. InvariantCulture keeps the comma as the group separator whatever the
                ' system locale, e.g. 1350 becomes "1,350".
                lt(8).Text = CDbl(ris).ToString("#,##0", CultureInfo.InvariantCulture)
                Dim ccl = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                Dim pcx = {180}, pcy = {550}
                Dim ls = {200}, sz = {40}, tx = {""}, clb = {Color.Yellow}, ctx = {Color.Black}
                p_t8(sz, ls, tx, pcx, pcy, clb, ctx, ccl)

                ' The expected text is built with the same format as the label, so the typed
                ' answer must match it exactly, commas included.
                Dim ns = CDbl(ris).ToString("#,##0", CultureInfo.InvariantCulture)
                Dim t_ns = {ns}, ndt = {1}
                ' ndt = {1} pairs the single expected string with the first of the yellow fields
                ' created by p_t8.
                att_scrivi_tab_t_3(t_ns, ndt, t8_t, True)
            End If
        ElseIf s > 1 Then
            att_scrivi_tab_t_3(0, 0, 0, 0)
        End If
    End Sub
    Private Sub esercizio04()
        Dim a = ActiveStep
        If a <> 1 And a <> 2 And a <> 3 And a <> 4 Then Exit Sub
        Dim s = sotto_es
        If s = 1 Then
            Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
            If memo1 = "inizio" Then

                scarica_es()
                Dim txt1
                If ActiveStep = 1 Then txt1 = "Write on the yellow label at the bottom the number represented on the abacus (Put the comma that separates the thousands) and then press 'Enter'."
                If ActiveStep > 1 Then
                    txt1 = "Write the number represented on the abacus and then press 'Enter'."
                End If
                p_cons8(txt1, 90, 12, 12, 8, True, spieg_scrivi_tab_t_3, 2)
                ' Step 1 starts at 120333, which the pupil must type as "120,333".
                Dim ris = Choose(ActiveStep, 120333, 1025000, 3400000, 276400)
                p_abaco(540, 350, 10, 450, 7, 0, ris)
                If ActiveStep > 1 Then
                    abaco_rappr_num(pt, 7, 0, ris)
                End If
                ' The label still receives the formatted answer but stays hidden, so here the
                ' pupil gets no model to copy, unlike esercizio03.
                lt(8).visible = False
                lt(8).Text = CDbl(ris).ToString("#,##0", CultureInfo.InvariantCulture)
                Dim ccl = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                Dim pcx = {180}, pcy = {550}
                Dim ls = {200}, sz = {40}, tx = {""}, clb = {Color.Yellow}, ctx = {Color.Black}
                p_t8(sz, ls, tx, pcx, pcy, clb, ctx, ccl)
                Dim ns = CDbl(ris).ToString("#,##0", CultureInfo.InvariantCulture)
                Dim t_ns = {ns}, ndt = {1}
                att_scrivi_tab_t_3(t_ns, ndt, t8_t, True)
            End If
        ElseIf s > 1 Then
            att_scrivi_tab_t_3(0, 0, 0, 0)
        End If
    End Sub
    Private Sub esercizio05()
        Dim a = ActiveStep
        ' Steps 1 to 8 match eserc(5) = 8 in prep_int.
        If a <> 1 And a <> 2 And a <> 3 And a <> 4 And a <> 5 And a <> 6 And a <> 7 And a <> 8 Then Exit Sub
        Dim s = sotto_es
        If s = 1 Then
            Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
            If memo1 = "inizio" Then

                scarica_es()
                Dim c1 As String = "How do you read the number represented on the abacus? Choose one of the 3 answers written at the bottom."
                Dim c2 As String = ""
                p_cons8(c1, 80, 16, 12, 1, True, c2, 2)
                Dim num1, a1, a2, a3
                ' num1 is drawn on the abacus, and the three captions a1 to a3 for the same step
                ' are one correct reading and two distractors.
                num1 = Choose(ActiveStep, 27000, 20000, 200000, 210000, 2000000, 2100000, 2400000, 3700000)
                p_abaco(540, 350, 10, 430, 7, 0, num1)
                lt(8).Visible = False
                ' a1 always holds the correct reading of num1; a2 and a3 are the wrong ones.
                a1 = Choose(ActiveStep, "twenty‑seven thousand", "twenty thousand", "two hundred thousand", "two hundred ten thousand", "two million", "two million one hundred thousand", "two million four hundred thousand", "three million seven hundred thousand")
                a2 = Choose(ActiveStep, "two hundred seventy thousand", "two thousand", "twenty thousand", "two hundred one thousand", "two hundred thousand", "two hundred ten thousand", "two thousand four hundred", "three hundred seventy thousand")
                a3 = Choose(ActiveStep, "two million seven hundred thousand", "two hundred thousand", "two million", "twenty‑one thousand", "twenty thousand", "twenty‑one thousand", "twenty‑four thousand", "three thousand seven hundred")
                Dim asol
                ' The order of the array places a1 at a different position per step, and that
                ' position must equal ris below.
                If ActiveStep = 1 Then asol = {a1, a2, a3}
                If ActiveStep = 2 Then asol = {a2, a3, a1}
                If ActiveStep = 3 Then asol = {a2, a1, a3}
                If ActiveStep = 4 Then asol = {a2, a1, a3}
                If ActiveStep = 5 Then asol = {a1, a2, a3}
                If ActiveStep = 6 Then asol = {a2, a3, a1}
                If ActiveStep = 7 Then asol = {a2, a1, a3}
                If ActiveStep = 8 Then asol = {a1, a2, a3}
                Dim ccl = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                Dim pcx, pcy
                pcx = calc_posx(130, 185, 3, 1)
                pcy = calc_posy(500, 30, 3, 1)
                p_c({30}, {300}, asol, pcx, pcy, {Color.DarkGray}, ccl)

                ' Each value is the position of a1 in asol for the same step. For step 2, asol =
                ' {a2, a3, a1}, so "twenty thousand" is third and ris is 3. For step 3, a1 is
                ' second and ris is 2.
                Dim ris = Choose(ActiveStep, 1, 3, 2, 2, 1, 3, 2, 1)
                att_risposta_c(ris, True) 'prende la risposta dai comandi

            End If
        ElseIf s > 1 Then
            att_risposta_c(0, 0) 'prende la risposta dai comandi
        End If
    End Sub

    Private Sub esercizio06()
        Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
        Dim memo2 = memorizza(, , , , , , , , , , , , , True) 'secondo refresh
        Dim a = ActiveStep
        ' Steps 1 to 8 match eserc(6) = 8.
        If a <> 1 And a <> 2 And a <> 3 And a <> 4 And a <> 5 And a <> 6 And a <> 7 And a <> 8 Then Exit Sub
        Dim s = sotto_es
        If s = 1 Then
            If memo1 = "inizio" Then

                scarica_es()
                Dim txt1 = "Represent on the abacus the number written on the white label and then press 'Enter'."
                Dim txt2 = spieg_abaco
                p_cons8(txt1, 70, 18, 12, 5, True, txt2, 3)
                ' The abacus starts empty, and the pupil must enter the value from the white
                ' label.
                p_abaco(540, 350, 10, 450, 7, 0, 0)
                ' The ok button is shown on this exercise's screen.
                MainForm.ok.Visible = True

                ' num1 is both the text on the white label and the value the abacus checker
                ' expects; step 7 shows "3,130,000".
                Dim num1 = Choose(ActiveStep, 4600, 42000, 400000, 310000, 3000000, 1200000, 3130000, 3433000)
                Dim ccl = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                Dim ls = {160}, sz = {40}, clb = {Color.White}
                Dim pcx = {200}, pcy = {530}
                Dim stile = {2}, spessore = {1}, cbordo = {Color.Red}
                Dim ns = CDbl(num1).ToString("#,##0", CultureInfo.InvariantCulture)
                Dim tx = {ns}
                p_l(sz, ls, tx, pcx, pcy, clb, ccl, stile, spessore, cbordo)
                ' The label is brought to the front so it stays visible above the rest of the
                ' screen.
                lt(5).bringtofront()
                att_abaco_mod_ok2(num1, 7, 0, True)

            End If
        ElseIf s > 1 Then
            att_abaco_mod_ok2(num, 7, 0, True)
        End If
    End Sub
    Private Sub esercizio07()
        Dim a = ActiveStep
        ' Only step 1 exists, matching eserc(7) = 1; the ten cards are handled inside that one
        ' step.
        If a = 1 Then
            Dim s = sotto_es
            If s = 1 Then
                Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
                If memo1 = "inizio" Then
                    Dim txt1 = "Write the number in words as in the example. Press 'Enter' to move to the next card."
                    Dim txt2 = "You must pay close attention to pressing the correct letters on the keyboard because every typing error is recorded immediately, and the writing does not continue until the required character is pressed. When a card is completed, you must press 'Enter' to move on to the next one."
                    p_cons8(txt1, 90, 18, 12, 6, True, txt2, 1)
                    Dim ccl = {New Font("courier", 18 * FontScale, FontStyle.Bold)} 'carattere controllo
                    Dim ls = {550}, sz = {30}, clb = {Color.Yellow}, ctx = {Color.Black} 'attributi del controllo come la larghezza e il colore
                    Dim pcx, pcy
                    ' The first card already holds the full answer as an example, so only cards 2
                    ' to 10 need input.
                    Dim tx = {"4,000 = four thousand", "132,000 =", "300,000 =", "410,000 =", "7,000,000 =", "1,200,000 =", "2,200,000 =", "6,300,000 =", "3,400,000 =", "6,501,000 ="}
                    pcx = calc_posx(5, 68, 10, 1)
                    pcy = calc_posy(100, 50, 10, 1) ' parametri(inizio y,distanza y,quante su y,posizione x su y)
                    p_t(sz, ls, tx, pcx, pcy, clb, ctx, ccl)

                    ' t_np lists the card positions to check, and t_ns gives the expected text in
                    ' the same order: card 2 expects "one hundred thirty-two thousand".
                    Dim t_np = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                    ' Each string must be typed exactly, since every mistyped character is
                    ' recorded.
                    Dim t_ns = {"one hundred thirty-two thousand", "three hundred thousand", "four hundred ten thousand", "seven million", "one million two hundred thousand", "two million two hundred thousand", "six million three hundred thousand", "three million four hundred thousand", "six million five hundred one thousand"}
                    att_scrivi_tab_t_3(t_ns, t_np, Cards, True)
                End If
            ElseIf s > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio08()
        Dim a = ActiveStep
        If a = 1 Then
            Dim s = sotto_es
            If s = 1 Then
                Dim memo1 = memorizza(, , , , , , , , , , , True) 'inizio sotto_es
                If memo1 = "inizio" Then
                    ' This mirrors esercizio07 in reverse: words are given and digits with comma
                    ' separators are expected.
                    Dim txt1 = "Write the number in digits as in the example."
                    Dim txt2 = ""
                    p_cons8(txt1, 90, 18, 12, 7, True, txt2, 1)
                    Dim ccl = {New Font("courier", 18 * FontScale, FontStyle.Bold)}
                    Dim ls = {550}, sz = {30}, clb = {Color.Yellow}, ctx = {Color.Black}
                    Dim pcx, pcy
                    Dim tx = {"two thousand = 2,000", "one hundred twenty‑three thousand =", "one hundred thousand =", "one hundred ten thousand =", "six million =", "two million three hundred thousand =", "three million four hundred thousand =", "four million =", "two million six hundred thousand =", "three million nine hundred thousand ="}
                    pcx = calc_posx(5, 68, 10, 1)
                    pcy = calc_posy(100, 50, 10, 1)
                    p_t(sz, ls, tx, pcx, pcy, clb, ctx, ccl)

                    ' Cards 2 to 10 are checked. Card 1, "two thousand = 2,000", is the example,
                    ' so t_ns(0) = "123,000" belongs to card 2.
                    Dim t_np = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                    Dim t_ns = {"123,000", "100,000", "110,000", "6,000,000", "2,300,000", "3,400,000", "4,000,000", "2,600,000", "3,900,000"}
                    att_scrivi_tab_t_3(t_ns, t_np, Cards, True)
                End If
            ElseIf s > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This exercise has no body; prep_int gives it zero steps and sets ult_eserc to 8, so
    ''' exercises 9 to 12 fall after the last one counted.
    ''' </summary>
    Private Sub esercizio09()

    End Sub

    Private Sub esercizio10()

    End Sub

    Private Sub esercizio11()

    End Sub

    Private Sub esercizio12()

    End Sub

    '-----------------------------------------------------
    Public Sub inizio()
        Dim scar As Boolean = True
        ' When the rit control is hidden, only p_schermo runs. When it is visible, the lesson
        ' resets n_intervento, calls scarica_tutto and then redraws the current exercise through
        ' ritorno.
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = scar Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int()
        ' Each eserc entry is the number of steps of the matching exercise, and it agrees with the
        ' ActiveStep guard in that exercise; 9 to 12 have none.
        eserc(1) = 3
        eserc(2) = 4
        eserc(3) = 4
        eserc(4) = 4
        eserc(5) = 8
        eserc(6) = 8
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise with content and is used by ritorno for the
        ' remaining-exercises counter.
        ult_eserc = 8
        ' The lesson starts at exercise 1, step 1, sub-step 1, with NumberOfItems cleared before
        ' the screen is prepared.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ScreenPreparer.prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' This shows how many exercises remain after the current one: at esercx = 1 it shows 7,
        ' and at 8 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1 to 12 matches no case, so nothing is drawn.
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
