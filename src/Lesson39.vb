''' <summary>
''' Lesson 39, Cartesian plane: a grid of 18 x 8 squares with the origin O at its bottom-left
''' corner. The pupil reads the coordinates of marked points, then enlarges and reduces
''' rectangles and points to scale.
''' </summary>
Module Lesson39

    ''' <summary>
    ''' The red point (3, 2) is explained; the points (5, 4) and (7, 1) are read; (2, 6) is chosen
    ''' among swapped and shifted pairs.
    ''' </summary>
    Private Sub esercizio01()
        ' The step and stage selection works as in the other lessons. Every step calls griglia
        ' before drawing its point or rectangles, so marks are placed on the grid of that step.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("On the grid every point where two lines cross has two coordinates: first how many squares it is to the right of the origin O (the bottom-left corner of the grid), then how many squares up. The red point is at (3, 2). Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            griglia()
                            ' punto maps (3, 2) to pixel (110, 190): 20 + 30 x 3 across and 250 -
                            ' 30 x 2 down from the top.
                            punto(3, 2, Color.Red)
                            caselle({"The red point is at (3, 2):", "3 squares to the right, 2 squares up"}, 400)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Write the coordinates of the red point: first the squares to the right of O, then the squares up. Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            griglia()
                            punto(5, 4, Color.Red)
                            caselle({"Squares to the right: ", "Squares up: "}, 400)
                            ' Box 1 takes the squares to the right (5) and box 2 the squares up
                            ' (4).
                            att_scrivi_tab_t_3({"5", "4"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Write the coordinates of the red point: first the squares to the right of O, then the squares up. Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            griglia()
                            punto(7, 1, Color.Red)
                            caselle({"Squares to the right: ", "Squares up: "}, 400)
                            ' (7, 1) sits one line above the horizontal axis. The answers stay in
                            ' right-then-up order.
                            att_scrivi_tab_t_3({"7", "1"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which are the coordinates of the red point? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            griglia()
                            punto(2, 6, Color.Red)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(400, 55, 3, 1), 16, {"(6, 2)", "(2, 6)", "(2, 5)"})
                            ' Index 2 is "(2, 6)". "(6, 2)" swaps the coordinates, and "(2, 5)" is
                            ' one square too low.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A 3 x 2 rectangle enlarged 2 times (6 x 4), an 8 x 6 rectangle reduced to half (4 x 3), the
    ''' point (3, 2) enlarged 3 times from O (9, 6), and a 2 x 1 rectangle enlarged 3 times (6 x 3).
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("To enlarge a figure 2 times, every length is multiplied by 2. Count the base and the height of the blue rectangle, then write those of the rectangle enlarged 2 times. Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            griglia()
                            ' The corners (1, 1) and (4, 3) give a base of 4 - 1 = 3 and a height
                            ' of 3 - 1 = 2 squares. Doubled, these are 6 and 4.
                            rettangolo(1, 1, 4, 3, Color.Blue)
                            caselle({"Base of the enlarged one: ", "Height of the enlarged one: "}, 400)
                            att_scrivi_tab_t_3({"6", "4"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("To reduce a figure to half (scale 1 : 2), every length is divided by 2. Count the base and the height of the blue rectangle, then write those of the reduced rectangle. Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            griglia()
                            ' From (1, 1) to (9, 7) the base is 8 and the height is 6. Both are
                            ' even, so the halves 4 and 3 are whole squares.
                            rettangolo(1, 1, 9, 7, Color.Blue)
                            caselle({"Base of the reduced one: ", "Height of the reduced one: "}, 400)
                            att_scrivi_tab_t_3({"4", "3"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("When a figure is enlarged 3 times from the origin O, both coordinates of each point are multiplied by 3. Where does the red point go? Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            griglia()
                            punto(3, 2, Color.Red)
                            caselle({"Squares to the right: ", "Squares up: "}, 400)
                            ' (3, 2) times 3 is (9, 6), which is still inside the 18 x 8 grid.
                            att_scrivi_tab_t_3({"9", "6"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The red rectangle is an enlargement of the blue one. How many times has it been enlarged? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            griglia()
                            rettangolo(1, 1, 3, 2, Color.Blue)
                            ' The blue rectangle from (1, 1) to (3, 2) is 2 x 1. The red one from
                            ' (5, 1) to (11, 4) is 6 x 3, so each side is 3 times as long, which
                            ' is panel 2. "6 times" is the red base counted in squares.
                            rettangolo(5, 1, 11, 4, Color.Red)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(400, 55, 3, 1), 16, {"2 times", "3 times", "6 times"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Shows the sheet with a grid of 18 x 8 squares of side 30 and its two axes. The origin O is
    ''' the bottom-left corner, at (20, 250) on the sheet.
    ''' </summary>
    Private Sub griglia()
        p_foglio_dis_6(280, 580, 0, 110, Color.White, True)
        MainForm.p.Refresh()
        ' With side 30, 18 columns end at x = 20 + 540 = 560 and 8 rows end at y = 250 - 240 = 10.
        ' These are the same ends as the two axes drawn next.
        p_reticolo4_bmp(20, 250, 30, 30, 8, 18, Color.Black, Brushes.Blue, 8, 1)
        ' The horizontal axis runs along the bottom of the grid, at y = 250 from x = 20 to 560.
        p_linea_spezz_2({20, 560}, {250, 250}, Color.Black, 3)
        ' The vertical axis runs along the left side, at x = 20 from y = 10 down to 250.
        p_linea_spezz_2({20, 20}, {10, 250}, Color.Black, 3)
    End Sub

    ''' <summary>Marks the grid point (x, y) with a cross.</summary>
    Private Sub punto(x As Integer, y As Integer, colore As Color)
        ' Screen y grows downward, so squares up are subtracted from 250. For example, (5, 4)
        ' becomes pixel (170, 130).
        Dim px As Integer = 20 + 30 * x, py As Integer = 250 - 30 * y
        ' Two diagonals through the point, each reaching 7 pixels on either side, form an X.
        p_linea_spezz_2({px - 7, px + 7}, {py - 7, py + 7}, colore, 3)
        p_linea_spezz_2({px - 7, px + 7}, {py + 7, py - 7}, colore, 3)
    End Sub

    ''' <summary>Draws the rectangle whose opposite corners are the grid points (x1, y1) and (x2, y2).</summary>
    Private Sub rettangolo(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, colore As Color)
        ' The sides come from the same mapping as punto. For example, (5, 1, 11, 4) gives l = 170,
        ' r = 350, b = 220 and t = 130.
        Dim l As Integer = 20 + 30 * x1, r As Integer = 20 + 30 * x2, b As Integer = 250 - 30 * y1, t As Integer = 250 - 30 * y2
        ' The sides are drawn bottom, right, top and left, each starting where the previous one
        ' ended.
        p_linea_spezz_2({l, r}, {b, b}, colore, 3)
        p_linea_spezz_2({r, r}, {b, t}, colore, 3)
        p_linea_spezz_2({r, l}, {t, t}, colore, 3)
        p_linea_spezz_2({l, l}, {t, b}, colore, 3)
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        ' n is UBound + 1, the element count: two texts give two boxes.
        Dim n As Integer = UBound(testo) + 1
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises of 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        ' Both exercises have four steps, matching the four ActiveStep cases in esercizio01 and
        ' esercizio02.
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' prep_intervento is called only after esercx, ActiveStep and the stage counters are back
        ' at their start values.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        ' ult_eserc - esercx counts the exercises still to come: 1, then 0.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Only esercx values 1 and 2 run an exercise.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
