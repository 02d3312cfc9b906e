''' <summary>
''' Runs a five-exercise lesson on fractions of a line segment, drawn on a grid where 20 drawing
''' units stand for 1 cm (the 480-unit segment from x 40 to 520 is called 24 cm). ritorno picks the
''' exercise from esercx and re-enters its sub on every pass; inside, ActiveStep selects the
''' question and sotto_es the phase, where phase 1 draws the scene and arms the input and later
''' phases check it or close it. Exercises 1 to 3 ask for typed lengths on yellow cards. Exercises 4
''' and 5 have the pupil click out a segment and compare its horizontal extent, taken from CLICCX
''' and CLICCY, with a fraction of the reference segment. prep_int must run first, because it fills
''' the per-exercise step table and resets the counters that ritorno and the exercise subs read.
''' </summary>
Module Lesson51
    ''' <summary>
    ''' Four questions on one 24 cm segment: the whole length, then one, three and two quarters of
    ''' it. Each question makes one more card visible and passes one expected answer to
    ''' att_scrivi_tab_mezzo_t_6.
    ''' </summary>
    Private Sub esercizio01()

        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                ' The setup body runs only when this query returns "inizio". Any other result
                ' leaves the screen as it is for this pass.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' scarica_es is called only in the first question. Later questions draw onto
                    ' the same sheet and reuse the cards created below.
                    scarica_es()

                    p_cons8("Measure the length of this line segment, knowing that each square on the grid measures 1 cm, and then complete the yellow card (see the instructions on the side).", 110, 12, 10, 1, True, prep_testo.spieg_scrivi_tab_mezzo_t_6, 2)

                    p_foglio_dis_6(300, 560, 0, 121, Color.GreenYellow, True)
                    MainForm.p.Refresh()
                    ' The same grid call appears in every question, so the grid is redrawn under
                    ' each question's new marks.
                    p_reticolo4_bmp(20, 200, 20, 20, 10, 27, Color.Black, Brushes.Blue, 8, 1)
                    ' The segment runs from x 40 to 520 at y 40. That is 480 units, which the
                    ' prompt calls 24 cm, so one centimetre is 20 units.
                    p_linea_spezz_2({40, 520}, {40, 40}, Color.Blue, 3)
                    ' The red end ticks run from y 30 to 50, so they straddle the blue segment at
                    ' y 40.
                    p_linea_spezz_2({40, 40}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    ' Creates the card sentences with ".." blanks. The third argument of calc_posx
                    ' and calc_posy is 4 here and 3 where three sentences are shown, so it follows
                    ' the number of strings.
                    p_t_7({35}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 40, 4, 1), {"The line segment is .. cm long.", "One quarter of the line segment is .. cm long.", "Three quarters of the line segment are .. cm long.", "Two quarters of the line segment are .. cm long."}, 14, {Color.Yellow})

                    ' Hides cards 2 to 4 so that only the first sentence shows. Questions 2, 3 and
                    ' 4 each reveal the next card in that order.
                    For LoopIndex = 2 To 4

                        Cards(LoopIndex).Visible = False
                    Next
                    ' "24" is the expected answer for card 1, since 480 units / 20 units per cm =
                    ' 24. The answer, card index, suffix text and trailing value are passed as
                    ' parallel one-element arrays.
                    att_scrivi_tab_mezzo_t_6({"24"}, {1}, Cards, {" cm long."}, {2}, True)


                End If
            ElseIf sotto_es > 1 Then

                ' Every later sub-step of this question calls the same routine with zero arguments
                ' instead of supplying the answers again.
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If

        ElseIf ActiveStep = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Now the line segment has been divided into 4 equal parts, so each part is one quarter of the segment. Calculate the length of one quarter of the segment (you may count the squares, each measuring one centimetre) and complete the second card.", 100, 12, 10, 1, True, prep_testo.spieg_scrivi_tab_mezzo_t_6, 1)
                    p_reticolo4_bmp(20, 200, 20, 20, 10, 27, Color.Black, Brushes.Blue, 8, 1)
                    p_linea_spezz_2({40, 520}, {40, 40}, Color.Blue, 3)
                    p_linea_spezz_2({40, 40}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    ' The ticks at 160, 280 and 400 cut the 480 units into four 120-unit parts,
                    ' which is 6 cm each.
                    p_linea_spezz_2({160, 160}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({280, 280}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({400, 400}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    Cards(2).Visible = True
                    ' "6" is the expected answer for card 2, matching one 120-unit quarter.
                    att_scrivi_tab_mezzo_t_6({"6"}, {2}, Cards, {" cm long."}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If


        ElseIf ActiveStep = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' Card 3 is made visible before the grid and ticks are redrawn. The card text
                    ' was already created by p_t_7 in the first question.
                    p_cons8("Now calculate the length of three quarters of the line segment and complete the third card.", 100, 12, 10, 1, True, prep_testo.spieg_scrivi_tab_mezzo_t_6, 2)
                    Cards(3).Visible = True
                    p_reticolo4_bmp(20, 200, 20, 20, 10, 27, Color.Black, Brushes.Blue, 8, 1)
                    p_linea_spezz_2({40, 520}, {40, 40}, Color.Blue, 3)
                    p_linea_spezz_2({40, 40}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({160, 160}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({280, 280}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({400, 400}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    ' "18" is three of the 6 cm parts, which is 360 units.
                    att_scrivi_tab_mezzo_t_6({"18"}, {3}, Cards, {" cm long."}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If


        ElseIf ActiveStep = 4 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Complete the fourth card.", 100, 12, 10, 1, True, prep_testo.spieg_scrivi_tab_mezzo_t_6, 2)
                    ' Card 4 holds the "Two quarters" sentence, the last of the four strings given
                    ' to p_t_7.
                    Cards(4).Visible = True
                    p_reticolo4_bmp(20, 200, 20, 20, 10, 27, Color.Black, Brushes.Blue, 8, 1)
                    p_linea_spezz_2({40, 520}, {40, 40}, Color.Blue, 3)
                    p_linea_spezz_2({40, 40}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({160, 160}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({280, 280}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({400, 400}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    ' "12" is two 6 cm parts, which is 240 units.
                    att_scrivi_tab_mezzo_t_6({"12"}, {4}, Cards, {" cm long."}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If

        End If


    End Sub
    ''' <summary>
    ''' A single question in which three cards about thirds are answered in the same setup pass.
    ''' </summary>
    Private Sub esercizio02()

        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()

                    p_cons8("Knowing that this line segment is 24 cm long, complete the sentences on the cards.", 110, 12, 10, 1, True, prep_testo.spieg_scrivi_tab_mezzo_t_6, 2)

                    p_foglio_dis_6(200, 560, 0, 111, Color.GreenYellow, True)
                    MainForm.p.Refresh()
                    p_reticolo4_bmp(20, 200, 20, 20, 10, 27, Color.Black, Brushes.Blue, 8, 1)
                    p_linea_spezz_2({40, 520}, {40, 40}, Color.Blue, 3)
                    p_linea_spezz_2({40, 40}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    ' The ticks at 200 and 360 split the 480 units into three 160-unit parts,
                    ' which is 8 cm each.
                    p_linea_spezz_2({200, 200}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({360, 360}, {30.0, 50.0}, Color.Red, 3)

                    p_t_7({35}, {550}, calc_posx(5, 68, 3, 1), calc_posy(400, 40, 3, 1), {"1/3 (one third) of the line segment is .. cm long.", "2/3 (two thirds) of the line segment are .. cm long.", "3/3 (three thirds) of the line segment are .. cm long."}, 14, {Color.Yellow})
                    ' Declared with no type, so both variables are Object and hold the arrays
                    ' assigned below.
                    Dim risposte, posti

                    ' The answers are 1, 2 and 3 parts of 8 cm. risposte(i) goes with posti(i) and
                    ' with the i-th suffix and value in the call below, so all four arrays must
                    ' stay in step.
                    risposte = {"8", "16", "24"}
                    posti = {1, 2, 3}

                    att_scrivi_tab_mezzo_t_6(risposte, posti, Cards, {" cm long.", " cm long.", " cm long."}, {2, 2, 2}, True)


                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' The same layout as esercizio02, but with the segment cut into eighths.
    ''' </summary>
    Private Sub esercizio03()

        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()

                    p_cons8("Knowing that this line segment is 24 cm long, complete the sentences on the cards.", 110, 12, 10, 1, True, prep_testo.spieg_scrivi_tab_mezzo_t_6, 2)

                    p_foglio_dis_6(200, 560, 0, 111, Color.GreenYellow, True)
                    MainForm.p.Refresh()
                    p_reticolo4_bmp(20, 200, 20, 20, 10, 27, Color.Black, Brushes.Blue, 8, 1)
                    p_linea_spezz_2({40, 520}, {40, 40}, Color.Blue, 3)
                    p_linea_spezz_2({40, 40}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({520, 520}, {30.0, 50.0}, Color.Red, 3)
                    ' Seven inner ticks every 60 units, from 100 to 460, make eight 60-unit parts
                    ' of 3 cm each.
                    p_linea_spezz_2({100, 100}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({160, 160}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({220, 220}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({280, 280}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({340, 340}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({400, 400}, {30.0, 50.0}, Color.Red, 3)
                    p_linea_spezz_2({460, 460}, {30.0, 50.0}, Color.Red, 3)

                    p_t_7({35}, {550}, calc_posx(5, 68, 3, 1), calc_posy(400, 40, 3, 1), {"1/8 (one eighth) of this line segment is .. cm long.", "3/8 (three eighths) of this line segment are .. cm long.", "7/8 (seven eighths) of this line segment are .. cm long."}, 14, {Color.Yellow})
                    Dim risposte, posti

                    ' The answers are 1, 3 and 7 parts of 3 cm. Each one is placed on cards 1 to 3
                    ' in order.
                    risposte = {"3", "9", "21"}
                    posti = {1, 2, 3}

                    att_scrivi_tab_mezzo_t_6(risposte, posti, Cards, {" cm long.", " cm long.", " cm long."}, {2, 2, 2}, True)


                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Five drawing questions against a 24 cm reference segment. In each question sotto_es 1 draws
    ''' and arms the click input, sotto_es 2 checks the clicks, and sotto_es 3 calls fine().
    ''' </summary>
    Private Sub esercizio04()
        If ActiveStep = 1 Then


            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("This line segment is 24 cm long. Using the mouse, draw a line segment that is one third as long as the one shown (you must calculate one third of 24 to find out how long the new line segment should be). To draw a line segment, see the instructions on the side.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)
                    p_foglio_dis_6(480, 560, 0, 111, Color.Transparent, True)
                    MainForm.p.Image = mag_imm_picturebox(2).image
                    p_reticolo4_bmp(20, 340, 20, 20, 15, 27, Color.Black, Brushes.Blue, 8, 1)
                    p_testo3_8_bmp({250}, {50}, {"24 cm"}, {New Font("arial", 18 * FontScale, FontStyle.Bold)}, {Brushes.Black})
                    ' The reference segment is given in unscaled units from x 40 to 520. The check
                    ' below compares the clicks against the same 480 units multiplied by rs.
                    p_segm_bmp(40, 80, 520, 80, Color.Blue, 5)
                    MainForm.p.Refresh()
                    ' Arms the click drawing with (3, 3, Black). The check phase calls it again
                    ' with zeros before it reads the clicks.
                    att_linea_spezz_speciale(3, 3, Color.Black)
                    ' The button is placed with FontScale vertically and rs horizontally, the same
                    ' factors the checks and redraws apply to the y and x coordinates. The width
                    ' of 200 is not scaled.
                    MainForm.ok.Top = 500 * FontScale
                    MainForm.ok.Left = 20 * rs
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Width = 200
                    MainForm.ok.Text = "OK"
                    MainForm.ok.Focus()
                End If
            ElseIf sotto_es = 2 Then

                ' This runs on every pass of the check phase, before the clicks are evaluated.
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim giusto = False
                ' Both ends are multiplied by rs, so the reference is 480*rs, in the same scaled
                ' units as CLICCX.
                lung_rif = 520 * rs - 40 * rs
                ' With rs = 1 the target is 160 units, which is 8 cm, a third of 24 cm.
                lung_chiesta = lung_rif / 3
                ' This is a signed difference. Only a segment whose second click lies to the right
                ' of the first can come close to the positive target.
                lung_disegnata = CLICCX(1) - CLICCX(0)

                ' VB's And does not short-circuit, so both memorizza queries are evaluated on
                ' every pass. The answer is judged only when the first returns "ok" and the second
                ' returns "mousedown".
                If memorizza(, , , , , , , , , , , True) = "ok" _
                        And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    ' The tolerance is 5 units and is not multiplied by rs. With rs = 1, clicks at
                    ' x 60 and 218 give 158, which is 2 away from 160 and accepted. Clicks at 60
                    ' and 226 give 166, which is 6 away and rejected.
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        ' The two clicks must also lie within 5 units of each other vertically, so
                        ' the segment is close to horizontal.
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            giusto = True
                        End If
                    End If

                    If giusto <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Draw a line segment that is one third the length of the one shown.", 100, 12)
                        ' sotto_es stays at 2, so the next pass runs this check again on the
                        ' corrected clicks.
                        sotto_es = 2
                    End If
                    If giusto = True Then
                        esatto()
                        ' On success p_inizio(3, True) is called. The sotto_es = 3 branch below
                        ' then calls fine() once memorizza reports "inizio".
                        p_inizio(3, True)

                    End If


                End If
            ElseIf sotto_es = 3 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ActiveStep = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Now draw a line segment that is one quarter the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)

                    ' Redraws the previous answer in black. Dividing by rs and FontScale turns the
                    ' scaled click coordinates back into the unscaled units that p_segm_bmp takes,
                    ' as in (40, 80, 520, 80). This must run before att_linea_spezz_speciale
                    ' re-arms the clicks.
                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim giusto = False
                lung_rif = 520 * rs - 40 * rs
                ' 480*rs / 4 is 120*rs, which is 6 cm when rs = 1.
                lung_chiesta = lung_rif / 4
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            giusto = True
                        End If
                    End If

                    If giusto <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Now draw a line segment that is one quarter the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If giusto = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If

        ElseIf ActiveStep = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Now draw a line segment that is one sixth the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)
                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim giusto = False
                lung_rif = 520 * rs - 40 * rs
                ' 480*rs / 6 is 80*rs, which is 4 cm when rs = 1.
                lung_chiesta = lung_rif / 6
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            giusto = True
                        End If
                    End If


                    If giusto <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Now draw a line segment that is one sixth the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If giusto = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If

        ElseIf ActiveStep = 4 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Now draw a line segment that is two thirds the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)

                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim giusto = False
                lung_rif = 520 * rs - 40 * rs
                ' 480*rs * 2 / 3 is 320*rs, which is 16 cm when rs = 1. / is floating-point
                ' division, so the order of the multiply and the divide does not truncate.
                lung_chiesta = lung_rif * 2 / 3
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            giusto = True
                        End If
                    End If


                    If giusto <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Now draw a line segment that is two thirds the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If giusto = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ActiveStep = 5 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Now draw a line segment that is three quarters the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)

                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim giusto = False
                lung_rif = 520 * rs - 40 * rs
                ' 480*rs * 3 / 4 is 360*rs, which is 18 cm when rs = 1.
                lung_chiesta = lung_rif * 3 / 4
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            giusto = True
                        End If
                    End If


                    If giusto <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Now draw a line segment that is three quarters the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If giusto = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If

        End If


    End Sub
    ''' <summary>
    ''' Five questions asking for improper or whole-number fractions of a 12 cm reference segment.
    ''' The draw-and-check phases work the same way as in esercizio04.
    ''' </summary>
    Private Sub esercizio05()

        If ActiveStep = 1 Then


            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("This line segment is 12 cm long. Draw a line segment that is 4/3 the length of the one shown. Be careful: the new line segment will be longer than the one shown because 4/3 is an improper fraction.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)
                    p_foglio_dis_6(480, 560, 0, 111, Color.Transparent, True)
                    MainForm.p.Image = mag_imm_picturebox(2).image
                    p_reticolo4_bmp(20, 340, 20, 20, 15, 27, Color.Black, Brushes.Blue, 8, 1)
                    p_testo3_8_bmp({150}, {50}, {"12 cm"}, {New Font("arial", 18 * FontScale, FontStyle.Bold)}, {Brushes.Black})
                    ' The segment runs from x 40 to 280, which is 240 units, or 12 cm at 20 units
                    ' per cm.
                    p_segm_bmp(40, 80, 280, 80, Color.Blue, 5)
                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                    MainForm.ok.Top = 500 * FontScale
                    ' The OK button sits at 10*rs here, compared with 20*rs in esercizio04.
                    MainForm.ok.Left = 10 * rs
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Width = 200
                    MainForm.ok.Text = "OK"
                    MainForm.ok.Focus()
                End If
            ElseIf sotto_es = 2 Then

                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                ' pff plays the same role as giusto in esercizio04: it becomes True only when both
                ' the length test and the vertical test pass.
                Dim pff = False
                lung_rif = 280 * rs - 40 * rs
                ' 240*rs * 4 / 3 is 320*rs, which is 16 cm when rs = 1. The pupil must go past the
                ' reference length.
                lung_chiesta = lung_rif * 4 / 3
                lung_disegnata = CLICCX(1) - CLICCX(0)

                If memorizza(, , , , , , , , , , , True) = "ok" _
                        And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            pff = True
                        End If
                    End If

                    If pff <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Draw a line segment that is 4/3 the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If pff = True Then
                        esatto()
                        p_inizio(3, True)

                    End If


                End If
            ElseIf sotto_es = 3 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ActiveStep = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Draw a line segment that is 5/3 the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)

                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim pff = False
                lung_rif = 280 * rs - 40 * rs
                ' 240*rs * 5 / 3 is 400*rs, which is 20 cm when rs = 1.
                lung_chiesta = lung_rif * 5 / 3
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            pff = True
                        End If
                    End If

                    If pff <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Draw a line segment that is 5/3 the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If pff = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If

        ElseIf ActiveStep = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Draw a line segment that is 7/4 the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)
                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim pff = False
                lung_rif = 280 * rs - 40 * rs
                ' 240*rs * 7 / 4 is 420*rs, which is 21 cm when rs = 1.
                lung_chiesta = lung_rif * 7 / 4
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            pff = True
                        End If
                    End If


                    If pff <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Draw a line segment that is 7/4 the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If pff = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If

        ElseIf ActiveStep = 4 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Draw a line segment that is 6/3 the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)

                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim pff = False
                lung_rif = 280 * rs - 40 * rs
                ' 6/3 is 2, so the target is 480*rs, which is 24 cm.
                lung_chiesta = lung_rif * 6 / 3
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            pff = True
                        End If
                    End If


                    If pff <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Draw a line segment that is 6/3 the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If pff = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If
        ElseIf ActiveStep = 5 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons8("Draw a line segment that is 8/4 the length of the one shown.", 110, 12, 10, 1, True, prep_testo.spieg_segmento_ok, 2)

                    p_segm_bmp(CLICCX(0) / rs, CLICCY(0) / FontScale, CLICCX(1) / rs, CLICCY(1) / FontScale, Color.Black, 3)

                    MainForm.p.Refresh()
                    att_linea_spezz_speciale(3, 3, Color.Black)
                End If
            ElseIf sotto_es = 2 Then
                att_linea_spezz_speciale(0, 0, 0)
                Dim lung_rif
                Dim lung_chiesta
                Dim lung_disegnata
                Dim pff = False
                lung_rif = 280 * rs - 40 * rs
                ' 8/4 is also 2, so the target is the same 480*rs as in the previous question.
                lung_chiesta = lung_rif * 8 / 4
                lung_disegnata = CLICCX(1) - CLICCX(0)
                If memorizza(, , , , , , , , , , , True) = "ok" _
                    And memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Math.Abs(lung_disegnata - lung_chiesta) < 5 Then
                        If Math.Abs(CLICCY(0) - CLICCY(1)) < 5 Then
                            pff = True
                        End If
                    End If


                    If pff <> True Then
                        errore()
                        p_cons3_2("Incorrect. Correct it using the Spacebar." & vbCr & "Draw a line segment that is 8/4 the length of the one shown.", 100, 12)
                        sotto_es = 2
                    End If
                    If pff = True Then
                        esatto()
                        p_inizio(3, True)
                    End If

                End If
            ElseIf sotto_es = 3 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    fine()
                End If
            End If

        End If


    End Sub
    ''' <summary>
    ''' The body is empty, so a dispatch here draws and checks nothing. prep_int gives this exercise
    ''' and the ones up to esercizio12 a step count of 0.
    ''' </summary>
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
    Public Sub inizio()
        ' When rit is hidden, p_schermo is called. When rit is visible, the current exercise is
        ' re-entered.
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            ' n_intervento is cleared and everything is unloaded before ritorno. esercx,
            ' ActiveStep and sotto_es are left unchanged, so the same exercise and step are set up
            ' again.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int()

        '###########elenco esercizi per boxstart all'entrata dell'intervento


        eserc(1) = 4
        ' eserc(n) is the number of ActiveStep values handled by exercise n: 4, 1, 1, 5 and 5
        ' match the branches of esercizio01 to 05. The empty subs get 0.
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 5
        eserc(5) = 5
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the number of the last exercise. ritorno subtracts esercx from it to show
        ' how many exercises remain.
        ult_eserc = 5
        esercx = 1
        ' The position is reset to the first step and first phase of exercise 1, so the first
        ' ritorno runs esercizio01's setup.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' Called last, after the step table and counters are filled.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' The public entry point to the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()

    End Sub

    Private Sub ritorno()
        ' Shows the exercises still to come. For example, esercx = 2 with ult_eserc = 5 gives 3,
        ' and the last exercise shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values of esercx outside 1 to 12 match no Case, so no exercise runs.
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
