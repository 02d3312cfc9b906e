''' <summary>
''' Runs a ten-exercise lesson on classifying triangles, first by side lengths and then by angles.
''' ritorno reads the global esercx and calls the matching esercizioNN, which reads the shared
''' ActiveStep and sotto_es counters to decide what to draw. On sub-step 1, and only when memorizza
''' returns the tag "inizio", an exercise builds its screen: a prompt, then either a set outline
''' with pictures or one picture with checkboxes or a card label. It then arms a checker with the
''' expected answers, and later sub-steps re-call that checker with zero arguments. prep_int must
''' run before any of this, because it fills eserc with each exercise's step count, sets ult_eserc
''' and resets the counters before calling prep_intervento.
''' </summary>
Module Lesson09
    ''' <summary>
    ''' Equilateral-subset exercise with a single step. The body runs only while ActiveStep is 1, so
    ''' any other step value draws nothing.
    ''' </summary>
    Private Sub esercizio01()
        'figure
        Select Case ActiveStep
            Case 1

                ' sotto_es 1 builds the screen and arms the checker. Any higher value only
                ' re-enters the checker.
                Select Case sotto_es 'eserc= 1
                    Case 1
                        Dim txt_testo, tag, txt_tb, txt_em
                        ' The flag sits in the twelfth optional position of memorizza, and the
                        ' value returned gates all drawing below.
                        tag = memorizza(, , , , , , , , , , , True)
                        txt_tb = memorizza(, , , , , , , , , , , , , True)
                        If tag = "inizio" Then
                            txt_testo = "From this set of triangles, form the subset of equilateral triangles (there are 2). Equilateral triangles have all sides of the same length. To move the elements into the set, see the explanations beside it."
                            ' The move explanations from spieg_spost_im go in as p_cons8's extra
                            ' text, beside the prompt that tells the pupil to see them.
                            txt_em = spieg_spost_im
                            'crea blocchetto di testo
                            p_cons8(txt_testo, 100, 12, 12, 0, True, txt_em, 3)
                            ' The red outline is the set the prompt asks the pupil to fill. The
                            ' same ellipse geometry is used in exercises 1, 2, 3, 6, 7 and 8.
                            p_elliss(10, 120, 200, 500, Color.Red, 3)

                            'put set
                            Dim sott_x(0) As Integer
                            Dim px, py
                            ' Every set exercise uses these same calc_posx and calc_posy
                            ' arguments, so the pictures land in the same places each time.
                            px = calc_posx(5, 118, 3, 5)
                            py = calc_posy(400, 90, 3, 5)
                            Dim scala() As Double
                            Dim imm3() As Integer
                            scala = {1.2}
                            ' Fifteen picture ids. The ris lists in the set exercises only hold
                            ' numbers from 1 to 14, one fewer than the entries here.
                            imm3 = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                            p_im2(px, py, imm3, scala, sott_x) 'prevede scala

                            ' pt(15) is hidden before the checker is armed with 15, and none of
                            ' the set exercises lists 15 among its answers.
                            pt(15).visible = False
                            Dim ris As Object
                            ' Two indices, agreeing with the two equilateral triangles the prompt
                            ' announces.
                            ris = {7, 14}
                            ' Armed only after the pictures are placed and pt(15) is hidden. ris
                            ' is declared Object, so it can take this Integer array here and the
                            ' plain 0 on later sub-steps.
                            att_spost_im_ins1_ok3(ris, 15)
                        End If


                    ' Later sub-steps skip all drawing and re-enter the checker with 0, 0 instead
                    ' of an answer list.
                    Case Is > 1
                        att_spost_im_ins1_ok3(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Isosceles-subset exercise. It is built like esercizio01 except for the prompt, the picture
    ''' list and the expected indices.
    ''' </summary>
    Private Sub esercizio02()
        'figure
        Select Case ActiveStep
            Case 1

                Select Case sotto_es 'eserc= 2
                    Case 1
                        Dim txt_testo, tag, txt_tb, txt_em
                        tag = memorizza(, , , , , , , , , , , True)
                        txt_tb = memorizza(, , , , , , , , , , , , , True)
                        If tag = "inizio" Then
                            txt_testo = "From this set of triangles, form the subset of isosceles triangles (there are 6). Isosceles triangles have two sides of the same length."
                            txt_em = spieg_spost_im
                            'crea blocchetto di testo
                            p_cons8(txt_testo, 100, 12, 12, 0, True, txt_em, 3)
                            p_elliss(10, 120, 200, 500, Color.Red, 3)

                            'put set
                            Dim sott_x(0) As Integer
                            Dim px, py
                            px = calc_posx(5, 118, 3, 5)
                            py = calc_posy(400, 90, 3, 5)
                            Dim scala() As Double
                            Dim imm3() As Integer
                            scala = {1.2}
                            imm3 = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 403}
                            p_im2(px, py, imm3, scala, sott_x) 'prevede scala

                            pt(15).visible = False
                            Dim ris As Object
                            ' Six indices, matching the six isosceles triangles named in the
                            ' prompt.
                            ris = {4, 5, 6, 11, 12, 13}
                            att_spost_im_ins1_ok3(ris, 15)
                        End If


                    Case Is > 1
                        att_spost_im_ins1_ok3(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Scalene-subset version of the same set exercise.
    ''' </summary>
    Private Sub esercizio03()
        'figure
        Select Case ActiveStep
            Case 1

                Select Case sotto_es 'eserc= 3
                    Case 1
                        Dim txt_testo, tag, txt_tb, txt_em
                        tag = memorizza(, , , , , , , , , , , True)
                        txt_tb = memorizza(, , , , , , , , , , , , , True)
                        If tag = "inizio" Then
                            txt_testo = "From this set of triangles, form the subset of scalene triangles (there are 6). Scalene triangles have all sides of different lengths."
                            txt_em = spieg_spost_im
                            'crea blocchetto di testo
                            p_cons8(txt_testo, 100, 12, 12, 0, True, txt_em, 3)
                            p_elliss(10, 120, 200, 500, Color.Red, 3)

                            'put set
                            Dim sott_x(0) As Integer
                            Dim px, py
                            px = calc_posx(5, 118, 3, 5)
                            py = calc_posy(400, 90, 3, 5)
                            Dim scala() As Double
                            Dim imm3() As Integer
                            scala = {1.2}
                            imm3 = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 403}
                            p_im2(px, py, imm3, scala, sott_x) 'prevede scala

                            pt(15).visible = False
                            Dim ris As Object
                            ' Six indices. With esercizio02's six and esercizio01's two, they
                            ' cover 1 to 14 once each with no overlap.
                            ris = {1, 2, 3, 8, 9, 10}
                            att_spost_im_ins1_ok3(ris, 15)
                        End If


                    Case Is > 1
                        att_spost_im_ins1_ok3(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Six-step multiple choice on side lengths. prep_int gives eserc(4) the value 6 to match Case
    ''' 1 to 6 here, and each step shows one triangle with three checkbox options.
    ''' </summary>
    Private Sub esercizio04()
        'figure
        Select Case ActiveStep
            ' An ActiveStep outside 1 to 6 draws nothing. This also keeps every six-item Choose
            ' below within range, since VB's Choose returns Nothing for an index past its list.
            Case 1, 2, 3, 4, 5, 6

                Select Case sotto_es 'eserc= 4
                    Case 1
                        Dim txt_testo21, tag, txt_em1
                        Dim posx()
                        Dim posy(0) As Integer
                        Dim img_argomento()
                        Dim sott_im() As Integer
                        Dim scala() As Double
                        Dim testo1()

                        ' Drawing happens only when memorizza hands back "inizio". Otherwise
                        ' sub-step 1 does nothing on this call.
                        tag = memorizza(, , , , , , , , , , , True)
                        If tag = "inizio" Then

                            Dim px, py
                            'prepara item_cb
                            Dim sizec
                            Dim lrg_cb, pos_cb
                            Dim ris As Object

                            'togli gli elemeti usati finora
                            scarica_es()


                            ' The previous step's picture and checkboxes are cleared just above,
                            ' because each step rebuilds the whole screen.
                            txt_testo21 = "Observe the length of the sides of this triangle. What type of triangle is it? Choose the correct answer."
                            txt_em1 = ""
                            'crea blocchetto di testo
                            p_cons8(txt_testo21, 80, 14, 10, 2, True, txt_em1, 2)

                            ' One element, matching the single picture passed to p_im2.
                            ReDim sott_im(0)

                            ' Choose is 1-based: step 1 puts the picture at x 210, step 6 at x
                            ' 130, and steps 2 to 5 at x 170.
                            px = Choose(ActiveStep, 210, 170, 170, 170, 170, 130) 'choose
                            posx = {px}
                            posy = {370}
                            scala = {0.4}
                            ' The picture follows the step, from 471 on step 1 to 476 on step 6.
                            ' esercizio05 and esercizio10 use the same order, so a step number
                            ' pairs with the same picture there.
                            img_argomento = {Choose(ActiveStep, 471, 472, 473, 474, 475, 476)} 'choose
                            p_im2(posx, posy, img_argomento, scala, sott_im)


                            Dim c1, c2, c3

                            'put item_cb
                            lrg_cb = {200}
                            pos_cb = {30}
                            c1 = "Scalene triangle"
                            c2 = "Isosceles triangle"
                            c3 = "Equilateral triangle"
                            ' All three options are offered on every step. Only the expected
                            ' answer number changes with ActiveStep.
                            testo1 = {c1, c2, c3} 'choose
                            sizec = 12
                            px = calc_posx(200, 180, 3, 1) 'position of column 2
                            py = calc_posy(400, 30, 3, 1)
                            p_c_6(pos_cb, lrg_cb, px, py, sizec, testo1)


                            'attiva_att_risp_c
                            Dim qc1, qc2, qc3, qc4, qc5, qc6
                            ' The answer numbers follow the c1 to c3 order. esercizio05 expects
                            ' "scalene" on steps 1-2, "isosceles" on 3-4 and "equilateral" on 5-6,
                            ' and these lists hold 1, 2 and 3 on those steps.
                            qc1 = {1}
                            qc2 = {1}
                            qc3 = {2}
                            qc4 = {2}
                            qc5 = {3}
                            qc6 = {3}
                            ' Worked case: on ActiveStep 3 the picture is 473 at x 170, and ris
                            ' becomes qc3, the one-item array {2}.
                            ris = Choose(ActiveStep, qc1, qc2, qc3, qc4, qc5, qc6)
                            att_risposte_c(ris, False)

                        End If
                    Case Is > 1
                        ' Later sub-steps re-call the checker with zeros instead of rebuilding the
                        ' checkboxes.
                        att_risposte_c(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Card version of esercizio04. It uses the same six pictures and positions, but the pupil
    ''' completes a card after the fixed label instead of ticking a box.
    ''' </summary>
    Private Sub esercizio05()
        'figure
        Select Case ActiveStep
            Case 1, 2, 3, 4, 5, 6

                Select Case sotto_es 'eserc= 5
                    Case 1
                        Dim txt_testo31, tag, txt_em1
                        Dim posx()
                        Dim posy(0) As Integer
                        Dim px
                        Dim img_argomento()
                        Dim sott_im() As Integer
                        Dim scala() As Double
                        Dim largh_t() As Integer, altez_t() As Integer, posx_t() As Integer

                        tag = memorizza(, , , , , , , , , , , True)
                        If tag = "inizio" Then

                            'togli gli elemeti usati finora
                            scarica_es()

                            txt_testo31 = "Observe the length of the sides of this triangle. What type of triangle is it? Complete the card."
                            txt_em1 = ""
                            'crea blocchetto di testo
                            p_cons8(txt_testo31, 80, 14, 10, 2, True, txt_em1, 2)

                            ' Reset to one element for the single picture, as in esercizio04.
                            ReDim sott_im(0)

                            px = Choose(ActiveStep, 210, 170, 170, 170, 170, 130) 'choose
                            posx = {px}
                            posy = {370}
                            scala = {0.4}
                            img_argomento = {Choose(ActiveStep, 471, 472, 473, 474, 475, 476)} 'choose
                            p_im2(posx, posy, img_argomento, scala, sott_im)


                            'put text
                            Dim posy_t
                            Dim cls As Color()
                            Dim cls_back As Color()
                            Dim sty_s As Font()

                            cls = {Color.Black}
                            cls_back = {Color.Yellow}
                            ' The size scales with the global FontScale, so at FontScale 1.5 the
                            ' 18-point label becomes 27 points.
                            sty_s = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                            largh_t = {300}
                            altez_t = {40}
                            posx_t = {130}
                            posy_t = {400}
                            ' Each p_t argument is a one-element array, so exactly one yellow
                            ' label box is drawn.
                            p_t(altez_t, largh_t, {"Triangle "}, posx_t, posy_t, cls_back, cls, sty_s) 'put text triangle


                            Dim _list_txt(0)
                            Dim val2
                            ' Expected word per step: scalene on 1-2, isosceles on 3-4 and
                            ' equilateral on 5-6, the same grouping as esercizio04's answer
                            ' numbers 1, 2 and 3.
                            val2 = Choose(ActiveStep, "scalene", "scalene", "isosceles", "isosceles", "equilateral", "equilateral") 'choose
                            _list_txt = {val2} 'choose

                            ' The one-word list is paired with {1} and Cards, and True marks this
                            ' as the setup call. Later sub-steps call it with four zeros.
                            att_scrivi_tab_t_3(_list_txt, {1}, Cards, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Obtuse-subset set exercise. Unlike the others, its prompt states no count, and ris below
    ''' lists four indices.
    ''' </summary>
    Private Sub esercizio06()
        'figure
        Select Case ActiveStep
            Case 1

                Select Case sotto_es 'eserc= 6
                    Case 1
                        Dim txt_testo, tag, txt_tb, txt_em
                        tag = memorizza(, , , , , , , , , , , True)
                        txt_tb = memorizza(, , , , , , , , , , , , , True)
                        If tag = "inizio" Then
                            txt_testo = "From this set of triangles, form the subset of obtuse triangles. Obtuse triangles have one obtuse angle, meaning greater than 90 degrees. To move the elements into the set, see the explanations beside it."
                            txt_em = spieg_spost_im
                            'crea blocchetto di testo
                            p_cons8(txt_testo, 100, 12, 12, 0, True, txt_em, 3)
                            p_elliss(10, 120, 200, 500, Color.Red, 3)

                            'put set
                            Dim sott_x(0) As Integer
                            Dim px, py
                            px = calc_posx(5, 118, 3, 5)
                            py = calc_posy(400, 90, 3, 5)
                            Dim scala() As Double
                            Dim imm3() As Integer
                            scala = {1.2}
                            imm3 = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                            p_im2(px, py, imm3, scala, sott_x) 'prevede scala

                            pt(15).visible = False
                            Dim ris As Object
                            ' Four indices, drawn from the same 1-to-14 range as the other set
                            ' exercises.
                            ris = {2, 6, 9, 13}
                            att_spost_im_ins1_ok3(ris, 15)
                        End If


                    Case Is > 1
                        att_spost_im_ins1_ok3(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Right-triangle subset exercise. Its four indices match the count in the prompt.
    ''' </summary>
    Private Sub esercizio07()
        'figure
        Select Case ActiveStep
            Case 1

                Select Case sotto_es 'eserc= 7
                    Case 1
                        Dim txt_testo, tag, txt_tb, txt_em
                        tag = memorizza(, , , , , , , , , , , True)
                        txt_tb = memorizza(, , , , , , , , , , , , , True)
                        If tag = "inizio" Then
                            txt_testo = "From this set of triangles, form the subset of right triangles (there are 4). Right triangles have one right angle, meaning equal to 90 degrees. To move the elements into the set, see the explanations beside it."
                            txt_em = spieg_spost_im
                            'crea blocchetto di testo
                            p_cons8(txt_testo, 100, 12, 12, 0, True, txt_em, 3)
                            p_elliss(10, 120, 200, 500, Color.Red, 3)

                            'put set
                            Dim sott_x(0) As Integer
                            Dim px, py
                            px = calc_posx(5, 118, 3, 5)
                            py = calc_posy(400, 90, 3, 5)
                            Dim scala() As Double
                            Dim imm3() As Integer
                            scala = {1.2}
                            imm3 = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                            p_im2(px, py, imm3, scala, sott_x) 'prevede scala

                            pt(15).visible = False
                            Dim ris As Object
                            ' With esercizio06's four and esercizio08's six, these cover 1 to 14
                            ' once each, so every shown triangle belongs to exactly one angle
                            ' class.
                            ris = {3, 5, 10, 12}
                            att_spost_im_ins1_ok3(ris, 15)
                        End If


                    Case Is > 1
                        att_spost_im_ins1_ok3(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Acute-subset version of the set exercise. Its six indices match the count in the prompt.
    ''' </summary>
    Private Sub esercizio08()
        'figure
        Select Case ActiveStep
            Case 1

                Select Case sotto_es 'eserc= 8
                    Case 1
                        Dim txt_testo, tag, txt_tb, txt_em
                        tag = memorizza(, , , , , , , , , , , True)
                        txt_tb = memorizza(, , , , , , , , , , , , , True)
                        If tag = "inizio" Then
                            txt_testo = "From this set of triangles, form the subset of acute triangles (there are 6). Acute triangles have all three acute angles, meaning less than 90 degrees. To move the elements into the set, see the explanations beside it."
                            txt_em = spieg_spost_im
                            'crea blocchetto di testo
                            p_cons8(txt_testo, 100, 12, 12, 0, True, txt_em, 3)
                            p_elliss(10, 120, 200, 500, Color.Red, 3)

                            'put set
                            Dim sott_x(0) As Integer
                            Dim px, py
                            px = calc_posx(5, 118, 3, 5)
                            py = calc_posy(400, 90, 3, 5)
                            Dim scala() As Double
                            Dim imm3() As Integer
                            scala = {1.2}
                            imm3 = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                            p_im2(px, py, imm3, scala, sott_x) 'prevede scala

                            pt(15).visible = False
                            Dim ris As Object
                            ris = {1, 4, 7, 8, 11, 14}
                            att_spost_im_ins1_ok3(ris, 15)
                        End If


                    Case Is > 1
                        att_spost_im_ins1_ok3(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Six-step multiple choice on angles. Unlike esercizio04 and esercizio10, the picture order is
    ''' shuffled and 475 appears on both step 2 and step 5.
    ''' </summary>
    Private Sub esercizio09()
        'figure
        Select Case ActiveStep
            Case 1, 2, 3, 4, 5, 6

                Select Case sotto_es 'eserc= 9
                    Case 1
                        Dim txt_testo41, tag, txt_em1
                        Dim posx()
                        Dim posy(0) As Integer
                        Dim img_argomento()
                        Dim sott_im() As Integer
                        Dim scala() As Double
                        Dim testo1()

                        tag = memorizza(, , , , , , , , , , , True)
                        If tag = "inizio" Then

                            Dim px, py
                            'prepara item_cb
                            Dim sizec
                            Dim lrg_cb, pos_cb
                            Dim ris As Object

                            'togli gli elemeti usati finora
                            scarica_es()


                            txt_testo41 = "Observe the angles of this triangle. What type of triangle is it? Choose the correct answer."
                            txt_em1 = ""
                            'crea blocchetto di testo
                            p_cons8(txt_testo41, 80, 14, 10, 2, True, txt_em1, 2)

                            ReDim sott_im(0)

                            ' Positions still follow the step number, so a given picture can sit
                            ' at a different x than in esercizio10.
                            px = Choose(ActiveStep, 210, 170, 170, 170, 170, 130) 'choose
                            posx = {px}
                            posy = {370}
                            scala = {0.4}
                            ' For example, step 4 shows 476 and expects {1}, while esercizio10
                            ' shows 476 on step 6 and expects "acute", so the two exercises agree
                            ' on that picture.
                            img_argomento = {Choose(ActiveStep, 473, 475, 472, 476, 475, 474)} 'choose
                            p_im2(posx, posy, img_argomento, scala, sott_im)


                            Dim c1, c2, c3

                            'put item_cb
                            lrg_cb = {200}
                            pos_cb = {30}
                            c1 = "Acute triangle"
                            c2 = "Right triangle"
                            c3 = "Obtuse triangle"
                            ' Answer number 1 means acute, 2 right and 3 obtuse, by this order.
                            testo1 = {c1, c2, c3} 'choose
                            sizec = 12
                            px = calc_posx(200, 180, 3, 1) 'position of column 2
                            py = calc_posy(400, 30, 3, 1)
                            p_c_6(pos_cb, lrg_cb, px, py, sizec, testo1)


                            'attiva_att_risp_c
                            Dim qc1, qc2, qc3, qc4, qc5, qc6
                            qc1 = {1}
                            qc2 = {1}
                            qc3 = {2}
                            qc4 = {1}
                            qc5 = {1}
                            qc6 = {3}
                            ' Step 6 shows 474 and gets qc6 = {3}, the obtuse option. esercizio10
                            ' expects "obtuse" for 474 on its step 4.
                            ris = Choose(ActiveStep, qc1, qc2, qc3, qc4, qc5, qc6)
                            att_risposte_c(ris, False)

                        End If
                    Case Is > 1
                        ' Later sub-steps re-call the checker with zeros, as in esercizio04.
                        att_risposte_c(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Card counterpart of esercizio09 for angles, using esercizio04's picture order instead of the
    ''' shuffled one.
    ''' </summary>
    Private Sub esercizio10()
        'figure
        Select Case ActiveStep
            Case 1, 2, 3, 4, 5, 6

                Select Case sotto_es 'eserc= 10
                    Case 1
                        Dim txt_testo51, tag, txt_em1
                        Dim posx()
                        Dim posy(0) As Integer
                        Dim px
                        Dim img_argomento()
                        Dim sott_im() As Integer
                        Dim scala() As Double
                        Dim largh_t() As Integer, altez_t() As Integer, posx_t() As Integer

                        tag = memorizza(, , , , , , , , , , , True)
                        If tag = "inizio" Then

                            'togli gli elemeti usati finora
                            scarica_es()


                            txt_testo51 = "Observe the angles of this triangle. What type of triangle is it (acute, obtuse, right)? Complete the card."
                            txt_em1 = ""
                            'crea blocchetto di testo
                            p_cons8(txt_testo51, 80, 14, 10, 2, True, txt_em1, 2)

                            ReDim sott_im(0)

                            px = Choose(ActiveStep, 210, 170, 170, 170, 170, 130) 'choose
                            posx = {px}
                            posy = {370}
                            scala = {0.4}
                            ' Same 471-to-476 order as esercizio04 and esercizio05, so step n
                            ' shows the same picture in all three.
                            img_argomento = {Choose(ActiveStep, 471, 472, 473, 474, 475, 476)} 'choose
                            p_im2(posx, posy, img_argomento, scala, sott_im)


                            'put text
                            Dim posy_t
                            Dim cls As Color()
                            Dim cls_back As Color()
                            Dim sty_s As Font()

                            cls = {Color.Black}
                            cls_back = {Color.Yellow}
                            sty_s = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                            largh_t = {300}
                            altez_t = {40}
                            posx_t = {130}
                            posy_t = {400}
                            ' Same yellow one-box label as esercizio05, so the card layout is
                            ' identical across the two card exercises.
                            p_t(altez_t, largh_t, {"Triangle "}, posx_t, posy_t, cls_back, cls, sty_s) 'put text triangle


                            Dim _list_txt(0)
                            Dim val2
                            ' Expected words per step are right, right, acute, obtuse, acute,
                            ' acute. For instance, step 4 shows 474 and expects "obtuse".
                            val2 = Choose(ActiveStep, "right", "right", "acute", "obtuse", "acute", "acute") 'choose
                            _list_txt = {val2} 'choose

                            ' True marks the setup call, and later sub-steps pass four zeros
                            ' instead.
                            att_scrivi_tab_t_3(_list_txt, {1}, Cards, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select

    End Sub


    ''' <summary>
    ''' Redraws the current exercise when MainForm.rit is visible and otherwise falls back to
    ''' p_schermo.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = True Then
            ' n_intervento is reset and every element is unloaded before ritorno, so the exercise
            ' is rebuilt from nothing.
            n_intervento = 0
            scarica_tutto()
            'toglie elementi di esercizio
            ritorno() 'inizio
        Else
            p_schermo()
        End If
    End Sub
    ''' <summary>
    ''' Sets up the lesson. eserc(n) holds the step count of exercise n: 6 for the per-picture
    ''' exercises 4, 5, 9 and 10, and 1 for the set exercises, matching the ActiveStep cases each
    ''' one accepts.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 6
        eserc(5) = 6
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 6
        eserc(10) = 6
        ' Must equal the highest Case in ritorno, since esercx runs from 1 up to it and the
        ' remaining-count display subtracts from it.
        ult_eserc = 10
        esercx = 1
        ' All step counters restart at 1, the value every exercise needs on its first sub-step
        ' before it draws anything.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1

        NumberOfItems = 0
        ' Called last, once the counts and counters above are in place.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry that lets other modules redraw the current exercise through the private
    ''' ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain: with ult_eserc 10, esercx 1 shows 9 and esercx 10 shows
        ' 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 10 matches no Case, so no exercise is drawn, though the counter
        ' above is still updated.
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

        End Select
    End Sub


End Module
