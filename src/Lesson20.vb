''' <summary>
''' Runs one lesson of counting exercises about surface and area, kept in module-level state
''' (esercx, ActiveStep, sotto_es, eserc) that the routines share. prep_int sets that state, inizio
''' either prepares the screen or resets and calls ritorno, and ritorno dispatches on esercx to the
''' matching esercizioNN routine. In exercises 1 to 10 the screen is built only on the first
''' sub-step and only when memorizza returns "inizio": p_cons8 writes the instruction,
''' prep_rettangolo_con_reticolo draws gridded coloured rectangles, then the questions or choices
''' are laid out and an att_ routine registers the expected answer. On later sub-steps only the att_
''' routine is called again. Exercises 9 and 10 run through steps 1 to 4 with a different target
''' area each time.
''' </summary>
Module Lesson20
    ''' <summary>
    ''' Runs only on step 1, the single step prep_int gives this exercise (eserc(1) = 1). The three
    ''' expected answers 12, 15 and 18 are the h×n products of the three rectangles drawn below:
    ''' 4×3, 5×3 and 3×6.
    ''' </summary>
    Private Sub esercizio01()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                ' Nothing is drawn unless memorizza reports "inizio", so the screen is built once
                ' per exercise start and not again on a repeated call.
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "Carefully count the squares inside each of these figures and answer the questions."
                    ' Exercises that collect typed answers pass spieg_scrivi_tab_mezzo_t_6 here,
                    ' in step with the att_scrivi_tab_mezzo_t_6 call at the end; the
                    ' multiple-choice exercises pass an empty string instead.
                    Dim spieg_1 As Object = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 150
                    Dim w As Object = 35
                    Dim h As Object = 4
                    Dim n As Object = 3
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    ' SendToBack moves the control behind its siblings in the z-order. l2_t(1),
                    ' l2_t(2) and l2_t(3) are sent back in the same order the rectangles are
                    ' drawn, so reordering the blocks changes which index belongs to which colour.
                    l2_t(1).SendToBack()

                    ' 5×3 = 15 squares, the second expected answer.
                    x = 20
                    y = 350
                    w = 35
                    h = 5
                    n = 3
                    col = Color.Cyan
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    ' 3×6 = 18 squares, the third expected answer.
                    x = 300
                    y = 150
                    w = 35
                    h = 3
                    n = 6
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()


                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    st_1_3 = {
                        "How many squares make up the green rectangle?  ..",
                        "How many squares make up the light‑blue rectangle?  ..",
                        "How many squares make up the purple rectangle?  .."
                    }

                    ' q_03 and q_04 are one-element arrays, and p_t_7 receives q_04 before q_03.
                    Dim q_03 As Object = {550}
                    Dim q_04 As Object = {30}
                    ' In every calc_posx and calc_posy call in this module, the last two arguments
                    ' multiply to the number of entries in st_1_3: here 3×1 for three questions,
                    ' and 2×2 for the four choices of exercise 2.
                    x = calc_posx(5, 68, 3, 1)
                    y = calc_posy(480, 35, 3, 1)
                    ' cola holds a single colour even though three questions are drawn.
                    Dim cola() As Color = {Color.Yellow}
                    p_t_7(q_04, q_03, x, y, st_1_3, 12, cola)

                    Dim risposte() As String
                    ' Each answer string lines up by index with the question of the same position
                    ' in st_1_3, so "12" belongs to the green rectangle.
                    risposte = {"12", "15", "18"}

                    ' posizioni, code and punti carry one entry per question, in the same order as
                    ' st_1_3 and risposte.
                    Dim posizioni() As Integer = {1, 2, 3}

                    ' Each question gets an empty code and a punti value of 2.
                    Dim code() As String = {"", "", ""}
                    Dim punti() As Integer = {2, 2, 2}
                    ' Registers the expected answers only after the questions are on screen; Cards
                    ' is passed through unchanged.
                    att_scrivi_tab_mezzo_t_6(risposte, posizioni, Cards, code, punti, True)
                End If

            ElseIf sotto_es > 1 Then
                ' On later sub-steps nothing is redrawn, and att_scrivi_tab_mezzo_t_6 gets zeros
                ' in place of the answer arrays.
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The areas are green 4×3 = 12, light blue 5×3 = 15, yellow 12×2 = 24 and purple 5×5 = 25, so
    ''' purple is the largest.
    ''' </summary>
    Private Sub esercizio02()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "Which of these figures is the largest? Choose the correct answer (the largest figure is the biggest one, meaning the one made up of the greatest number of squares)."
                    Dim spieg_1 As Object = ""
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 120
                    Dim w As Object = 35
                    Dim h As Object = 4
                    Dim n As Object = 3
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    x = 20
                    y = 250
                    w = 35
                    h = 5
                    n = 3
                    col = Color.Cyan
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    x = 20
                    y = 400
                    w = 35
                    h = 12
                    n = 2
                    col = Color.Yellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()

                    x = 350
                    y = 120
                    w = 35
                    h = 5
                    n = 5
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(4).SendToBack()


                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    ' Choices are numbered from 1 in this order. att_risposta_c(3, …) therefore
                    ' points at "purple", the 25-square rectangle.
                    st_1_3 = {
                        "The largest one is the green one.",
                        "The largest one is the light‑blue one.",
                        "The largest one is the purple one.",
                        "The largest one is the yellow one."
                    }

                    Dim q_03 As Object = {280}
                    Dim q_04 As Object = {30}
                    Dim q_x, q_y As Object
                    ' The 2, 2 arguments lay the four choices out in a two-by-two arrangement.
                    q_x = calc_posx(0, 280, 2, 2)
                    q_y = calc_posy(530, 30, 2, 2)
                    Dim font_size As Object = 10
                    p_c_6(q_04, q_03, q_x, q_y, font_size, st_1_3)
                    ' The correct choice index is a 1-based position in st_1_3. If you reorder the
                    ' choices, change this value and the one in the sotto_es > 1 branch together.
                    att_risposta_c(3, True)
                End If

            ElseIf sotto_es > 1 Then
                ' Repeats the same correct index as the first sub-step without redrawing anything.
                att_risposta_c(3, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The areas are green 4×3 = 12, light blue 6×3 = 18, yellow 10×2 = 20 and purple 4×5 = 20, so
    ''' only yellow and purple match.
    ''' </summary>
    Private Sub esercizio03()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "Two of these figures have the same area, meaning they are made up of the same number of squares. Which ones are they? Choose the correct answer."
                    Dim spieg_1 As Object = ""
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 120
                    Dim w As Object = 35
                    Dim h As Object = 4
                    Dim n As Object = 3
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    x = 20
                    y = 250
                    w = 35
                    h = 6
                    n = 3
                    col = Color.Cyan
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    x = 20
                    y = 400
                    w = 35
                    h = 10
                    n = 2
                    col = Color.Yellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()

                    x = 350
                    y = 120
                    w = 35
                    h = 4
                    n = 5
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(4).SendToBack()


                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    ' The second choice, yellow with purple, is the correct one (20 squares each).
                    ' It matches att_risposta_c(2, …) below.
                    st_1_3 = {
                        "The yellow figure and the light‑blue figure have the same area.",
                        "The yellow figure and the purple figure have the same area.",
                        "The yellow figure and the green figure have the same area.",
                        "The light‑blue figure and the purple figure have the same area."
                    }
                    ' risp 2


                    Dim q_03 As Object = {400}
                    Dim q_04 As Object = {30}
                    Dim q_x, q_y As Object
                    q_x = calc_posx(80, 270, 4, 1)
                    q_y = calc_posy(480, 30, 4, 1)

                    Dim font_size As Object = 10
                    p_c_6(q_04, q_03, q_x, q_y, font_size, st_1_3)
                    ' Index 2 is used here and again in the sotto_es > 1 branch; change both
                    ' together.
                    att_risposta_c(2, True)
                End If

            ElseIf sotto_es > 1 Then
                att_risposta_c(2, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The green figure starts as a 6×6 = 36 grid and then loses six cells. Yellow is 14×2 = 28 and
    ''' purple is 5×6 = 30. Only three choices are offered, and choice 3 (green with purple) is
    ''' expected.
    ''' </summary>
    Private Sub esercizio04()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "Two of these figures have the same area, meaning they are made up of the same number of squares. Which ones are they? Choose the correct answer."
                    Dim spieg_1 As Object = ""
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 150
                    Dim w As Object = 35
                    Dim h As Object = 6
                    Dim n As Object = 6
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    ' Hides the l2_t(1) control that belongs to the green rectangle, and then
                    ' recolours cell l3_t(5).
                    l2_t(1).visible = False
                    For i As Integer = 5 To 10
                        l3_t(5).BackColor = Color.Red
                    Next

                    x = 20
                    y = 400
                    w = 35
                    h = 14
                    n = 2
                    col = Color.Yellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    x = 300
                    y = 150
                    w = 35
                    h = 5
                    n = 6
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()

                    ' Hides cells 5, 6, 11, 12, 17 and 18, six cells in all. Taking six from the
                    ' 36-cell grid leaves 30, the same as purple's 5×6.
                    For i As Integer = 5 To 6
                        l3_t(i).Visible = False
                    Next
                    For i As Integer = 11 To 12
                        l3_t(i).Visible = False
                    Next
                    For i As Integer = 17 To 18
                        l3_t(i).Visible = False
                    Next

                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    ' The choices are built from three separate strings, so the layout calls below
                    ' use 3, 1 instead of 4, 1.
                    Dim r_0, r_1, r_2 As Object
                    r_0 = "The yellow figure and the purple figure have the same area."
                    r_1 = "The yellow figure and the green figure have the same area."
                    r_2 = "The green figure and the purple figure have the same area."
                    st_1_3 = {r_0, r_1, r_2}


                    Dim q_03 As Object = {400}
                    Dim q_04 As Object = {30}
                    Dim q_x, q_y As Object
                    q_x = calc_posx(80, 270, 3, 1)
                    q_y = calc_posy(480, 30, 3, 1)

                    Dim font_size As Object = 10
                    p_c_6(q_04, q_03, q_x, q_y, font_size, st_1_3)
                    ' Choice 3 is "green and purple"; the sotto_es > 1 branch repeats the same
                    ' index.
                    att_risposta_c(3, True)
                End If

            ElseIf sotto_es > 1 Then
                att_risposta_c(3, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same figures, answers and layout as exercise 1, worded in terms of surface: 4×3 = 12, 5×3 =
    ''' 15 and 3×6 = 18.
    ''' </summary>
    Private Sub esercizio05()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "The part of space inside a figure is called the SURFACE. Carefully count the squares inside these figures and answer the questions."
                    Dim spieg_1 As Object = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 150
                    Dim w As Object = 35
                    Dim h As Object = 4
                    Dim n As Object = 3
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    x = 20
                    y = 350
                    w = 35
                    h = 5
                    n = 3
                    col = Color.Cyan
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    x = 300
                    y = 150
                    w = 35
                    h = 3
                    n = 6
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()


                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    Dim r_0, r_1, r_2 As Object
                    r_0 = "How many squares does the surface of the green rectangle measure?  .."
                    r_1 = "How many squares does the surface of the light‑blue rectangle measure?  .."
                    r_2 = "How many squares does the surface of the purple rectangle measure?  .."
                    st_1_3 = {r_0, r_1, r_2}

                    Dim q_03 As Object = {550}
                    Dim q_04 As Object = {30}
                    x = calc_posx(5, 68, 3, 1)
                    y = calc_posy(480, 35, 3, 1)
                    Dim cola() As Color = {Color.Yellow}
                    p_t_7(q_04, q_03, x, y, st_1_3, 12, cola)

                    Dim risposte() As String
                    risposte = {"12", "15", "18"}

                    Dim posizioni() As Integer = {1, 2, 3}

                    Dim code() As String = {"", "", ""}
                    Dim punti() As Integer = {2, 2, 2}
                    ' The answer arrays must stay index-aligned with r_0, r_1 and r_2.
                    att_scrivi_tab_mezzo_t_6(risposte, posizioni, Cards, code, punti, True)
                End If

            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rectangles as exercise 2 (12, 15, 24 and 25 squares). The expected choice 3 is purple,
    ''' at 5×5 = 25.
    ''' </summary>
    Private Sub esercizio06()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "Which of these figures has the greatest surface area? Choose the correct answer (the figure with the greatest surface area is the largest one, meaning the one made up of the greatest number of squares)."
                    Dim spieg_1 As Object = ""
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 120
                    Dim w As Object = 35
                    Dim h As Object = 4
                    Dim n As Object = 3
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    x = 20
                    y = 250
                    w = 35
                    h = 5
                    n = 3
                    col = Color.Cyan
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    x = 20
                    y = 400
                    w = 35
                    h = 12
                    n = 2
                    col = Color.Yellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()

                    x = 350
                    y = 120
                    w = 35
                    h = 5
                    n = 5
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(4).SendToBack()


                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    st_1_3 = {
                        "The figure with the greatest surface area is the green one.",
                        "The figure with the greatest surface area is the light‑blue one.",
                        "The figure with the greatest surface area is the purple one.",
                        "The figure with the greatest surface area is the yellow one."
                    }

                    Dim q_03 As Object = {400}
                    Dim q_04 As Object = {30}
                    Dim q_x, q_y As Object
                    q_x = calc_posx(80, 280, 4, 1)
                    q_y = calc_posy(480, 30, 4, 1)

                    Dim font_size As Object = 10
                    p_c_6(q_04, q_03, q_x, q_y, font_size, st_1_3)
                    att_risposta_c(3, True)
                End If

            ElseIf sotto_es > 1 Then
                att_risposta_c(3, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same figures as exercise 3 (12, 18, 20 and 20 squares), worded as surface area. Choice 2,
    ''' yellow with purple, is expected.
    ''' </summary>
    Private Sub esercizio07()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "Two of these figures have the same surface area, meaning they are made up of the same number of squares. Which ones are they? Choose the correct answer."
                    Dim spieg_1 As Object = ""
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 120
                    Dim w As Object = 35
                    Dim h As Object = 4
                    Dim n As Object = 3
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    x = 20
                    y = 250
                    w = 35
                    h = 6
                    n = 3
                    col = Color.Cyan
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    x = 20
                    y = 400
                    w = 35
                    h = 10
                    n = 2
                    col = Color.Yellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()

                    x = 350
                    y = 120
                    w = 35
                    h = 4
                    n = 5
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(4).SendToBack()


                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    st_1_3 = {
                        "The yellow figure and the light‑blue figure have the same surface area.",
                        "The yellow figure and the purple figure have the same surface area.",
                        "The yellow figure and the green figure have the same surface area.",
                        "The light‑blue figure and the purple figure have the same surface area."
                    }
                    ' risp 2


                    Dim q_03 As Object = {400}
                    Dim q_04 As Object = {30}
                    Dim q_x, q_y As Object
                    ' Starts 30 further left than the matching call in exercise 3 (50 instead of
                    ' 80); the other arguments are the same.
                    q_x = calc_posx(50, 270, 4, 1)
                    q_y = calc_posy(480, 30, 4, 1)

                    Dim font_size As Object = 10
                    p_c_6(q_04, q_03, q_x, q_y, font_size, st_1_3)
                    att_risposta_c(2, True)
                End If

            ElseIf sotto_es > 1 Then
                att_risposta_c(2, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same construction as exercise 4: a 6×6 green grid minus six hidden cells gives 30, purple is
    ''' 5×6 = 30 and yellow is 14×2 = 28. Choice 3 is expected.
    ''' </summary>
    Private Sub esercizio08()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    'scrivo
                    'T 1
                    Dim st_1 As Object = "Two of these figures have the same surface area. Which ones are they? Choose the correct answer."
                    Dim spieg_1 As Object = ""
                    p_cons8(st_1, 110, 14, 12, 1, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 150
                    Dim w As Object = 35
                    Dim h As Object = 6
                    Dim n As Object = 6
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    l2_t(1).visible = False
                    For i As Integer = 5 To 10
                        l3_t(5).BackColor = Color.Red
                    Next

                    x = 20
                    y = 400
                    w = 35
                    h = 14
                    n = 2
                    col = Color.Yellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(2).SendToBack()

                    x = 300
                    y = 150
                    w = 35
                    h = 5
                    n = 6
                    col = Color.Magenta
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(3).SendToBack()

                    ' These hidden indices step by 6, two cells in each of three rows, which is
                    ' what brings the green grid from 36 down to 30.
                    For i As Integer = 5 To 6
                        l3_t(i).Visible = False
                    Next
                    For i As Integer = 11 To 12
                        l3_t(i).Visible = False
                    Next
                    For i As Integer = 17 To 18
                        l3_t(i).Visible = False
                    Next

                    'scrivo
                    'T 1-3
                    Dim st_1_3 As Object
                    Dim r_0, r_1, r_2 As Object
                    r_0 = "The yellow figure and the purple figure have the same surface area."
                    r_1 = "The yellow figure and the green figure have the same surface area."
                    r_2 = "The green figure and the purple figure have the same surface area."
                    st_1_3 = {r_0, r_1, r_2}


                    Dim q_03 As Object = {400}
                    Dim q_04 As Object = {30}
                    Dim q_x, q_y As Object
                    q_x = calc_posx(80, 270, 3, 1)
                    q_y = calc_posy(480, 30, 3, 1)

                    Dim font_size As Object = 10
                    p_c_6(q_04, q_03, q_x, q_y, font_size, st_1_3)
                    att_risposta_c(3, True)
                End If

            ElseIf sotto_es > 1 Then
                att_risposta_c(3, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs once for each of steps 1 to 4, which is the count prep_int puts in eserc(9). Each step
    ''' sets a different target area for the same 3×2 starting rectangle.
    ''' </summary>
    Private Sub esercizio09()
        ' The expression is true exactly when ActiveStep is 1, 2, 3 or 4; any other step does
        ' nothing.
        If Not (ActiveStep <> 1 AndAlso ActiveStep <> 2 AndAlso ActiveStep <> 3) OrElse ActiveStep = 4 Then

            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    ' Called at the start of every step, before anything of the new step is drawn.
                    ExerciseGenerator.scarica_es()

                    'scrivo
                    'T 1
                    Dim st_1 As Object
                    ' Exactly one of these four lines assigns st_1. The numbers in the messages
                    ' must match the Choose list further down: 12, 24, 18 and 36.
                    If ActiveStep = 1 Then st_1 = "Enlarge this rectangle until you obtain one with a surface of 12 squares. To enlarge the figure, read the explanations beside it."
                    If ActiveStep = 2 Then st_1 = "Enlarge the surface to 24 squares."
                    If ActiveStep = 3 Then st_1 = "Enlarge the surface to 18 squares."
                    If ActiveStep = 4 Then st_1 = "Enlarge the surface to 36 squares."
                    Dim spieg_1 As Object = spieg_ingr_rettangolo_ok
                    p_cons8(st_1, 110, 14, 10, 0, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 150
                    Dim w As Object = 35
                    Dim h As Object = 3
                    Dim n As Object = 2
                    Dim col As Object = Color.GreenYellow
                    ' The starting figure is 3×2 = 6 squares, so step 1 has to reach twice that.
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    ' KeyPreview makes the form receive key events before the focused control
                    ' does, so keyboard input reaches the form whatever control has focus.
                    MainForm.KeyPreview = True

                    ' n_colonne and n_righe repeat the h and n of the rectangle just drawn (3 and
                    ' 2). Change them together with h and n.
                    Dim n_colonne As Object = 3
                    Dim n_righe As Object = 2
                    ' Choose is 1-based and picks, for example, 18 when ActiveStep is 3. The guard
                    ' on ActiveStep above keeps the index within 1 to 4.
                    Dim area_obiettivo As Object = Choose(ActiveStep, 12, 24, 18, 36)
                    att_ingr_rettangolo_ok(n_colonne, n_righe, area_obiettivo)

                End If

            ElseIf sotto_es > 1 Then
                ' On later sub-steps the resize check is called with zeros instead of the
                ' rectangle and target.
                att_ingr_rettangolo_ok(0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like exercise 9, but the target area is shown under the grid as a label rather than in
    ''' the instruction. Steps 1 to 4 ask for 28, 25, 7 and 13 squares.
    ''' </summary>
    Private Sub esercizio10()
        If Not (ActiveStep <> 1 AndAlso ActiveStep <> 2 AndAlso ActiveStep <> 3) OrElse ActiveStep = 4 Then

            If sotto_es = 1 Then
                Dim ym As Object = memorizza(, , , , , , , , , , , True)
                Dim yk As Object = memorizza(, , , , , , , , , , , , , True)
                If ym = "inizio" Then
                    ExerciseGenerator.scarica_es()

                    'scrivo
                    'T 1
                    Dim st_1 As Object
                    ' Only step 1 explains the word AREA; steps 2 to 4 share the shorter message
                    ' and rely on the label for the number.
                    If ActiveStep = 1 Then st_1 = "The measure of the surface of a figure is also called 'AREA'. Enlarge this rectangle until you obtain one with the area written below the grid. To enlarge the figure, read the explanations beside it."
                    If ActiveStep > 1 Then st_1 = "Modify the figure until it has the specified area."
                    Dim spieg_1 As Object = spieg_ingr_rettangolo_ok
                    p_cons8(st_1, 110, 14, 10, 0, True, spieg_1, 1)

                    'disegno
                    ' rettangolo verde
                    Dim x As Object = 20
                    Dim y As Object = 150
                    Dim w As Object = 35
                    Dim h As Object = 3
                    Dim n As Object = 2
                    Dim col As Object = Color.GreenYellow
                    prep_rettangolo_con_reticolo(x, y, w, h, n, col)
                    l2_t(1).SendToBack()

                    MainForm.KeyPreview = True

                    ' x and y were numbers for the rectangle call. Here they are reused as
                    ' one-element arrays for p_l1_11.
                    x = {40}
                    y = {300}
                    Dim testo() As String
                    ' These label texts must stay in step with the Choose list below (28, 25, 7
                    ' and 13). p_l1_11 receives one element per label in each of its parallel
                    ' arrays.
                    If ActiveStep = 1 Then testo = {"Area = 28 squares"}
                    If ActiveStep = 2 Then testo = {"Area = 25 squares"}
                    If ActiveStep = 3 Then testo = {"Area = 7 squares"}
                    If ActiveStep = 4 Then testo = {"Area = 13 squares"}
                    Dim px() As Integer = {120}
                    Dim py() As Integer = {480}
                    ' The font size scales with FontScale.
                    Dim fonts() As Font = {New Font("Arial", 24 * FontScale, FontStyle.Bold)}
                    Dim ali() As Integer = {1}
                    ' Dim bordo(0) gives one element, left at 0, so the label is drawn without a frame.
                    Dim bordo(0) As Integer
                    Dim col_c() As Color = {Color.Black}
                    Dim col_s() As Color = {Color.Transparent}
                    p_l1_11(x, y, testo, px, py, fonts, ali, bordo, col_c, col_s)
                    ' Refresh forces an immediate repaint, so the new label is visible before the
                    ' resize check starts.
                    MainForm.Refresh()

                    Dim n_colonne As Object = 3
                    Dim n_righe As Object = 2
                    ' 7 and 13 are prime, so a rectangle with either area has to be one square
                    ' wide along one side.
                    Dim area_obiettivo As Object = Choose(ActiveStep, 28, 25, 7, 13)
                    att_ingr_rettangolo_ok(n_colonne, n_righe, area_obiettivo)

                End If

            ElseIf sotto_es > 1 Then
                ' Later sub-steps re-enter the resize check with zeros and redraw nothing.
                att_ingr_rettangolo_ok(0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' Uses the visibility of MainForm.rit to choose between first-time screen preparation and
    ''' restarting the current exercise.
    ''' </summary>
    Public Sub inizio()
        Dim vero As Boolean = True
        Dim visibile As Boolean = MainForm.rit.Visible
        ' vero is always True, so the two branches cover hidden and visible between them.
        If visibile = False Then
            ScreenPreparer.p_schermo()
        ElseIf visibile = vero Then
            ' Resets n_intervento and calls scarica_tutto before ritorno redraws the exercise
            ' selected by esercx.
            n_intervento = 0
            ExerciseGenerator.scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets the lesson's starting state and then hands over to ScreenPreparer.prep_intervento. The
    ''' assignments must come before that call.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(k) holds the step count for exercise k: one step for exercises 1 to 8.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        ' Four steps each, matching the ActiveStep 1 to 4 range tested in exercises 9 and 10.
        eserc(9) = 4
        eserc(10) = 4
        ' Exercises 11 and 12 are given zero steps.
        eserc(11) = 0
        eserc(12) = 0
        ' The last exercise number; conta_es is computed from it.
        ult_eserc = 10
        esercx = 1
        ' Every run starts at step 1, sub-step 1, with NumberOfItems cleared.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        Call ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that other modules can call to reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one; for example, with esercx = 3 and
        ' ult_eserc = 10 the counter reads 7. The integer is assigned to the text as is.
        MainForm.conta_es.text = (ult_eserc - esercx)
        ' With no Case Else, a value of esercx outside 1 to 12 draws nothing.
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
