''' <summary>
''' Runs a geometry lesson of six interactive exercises: the first two move a filled polygon across
''' a square grid, and the next four turn it on a protractor. prep_int loads the step count of each
''' exercise into eserc and sets the shared cursors esercx, ActiveStep, sotto_es and sotto_sotto_es
''' to 1. inizio either prepares the screen or clears everything and calls ritorno. ritorno updates
''' the remaining-exercise counter and calls the esercizio routine chosen by esercx, which then
''' branches on ActiveStep and sotto_es. Each step draws the figure where the previous step's target
''' left it, so the hard-coded coordinates and angles form one chain per exercise and must be
''' changed together.
''' </summary>
Module Lesson40

    ''' <summary>
    ''' Six translation steps followed by a question; the figure starts at (80, 280) and each target
    ''' given to att_trasl_pol_reg_ret_ok is a cumulative offset from that start, in columns to the
    ''' right and rows upwards: (0,5), (7,5), (7,0), (14,0), (14,5). The 30 used for the grid cells
    ''' and as the third argument equals the distance between successive start points.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1 'imparare cosa è la traslazione
                Select Case sotto_es
                    Case 1
                        ' The setup block runs only when memorizza returns "inizio"; on any other
                        ' result nothing is redrawn for this sub-step.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' scarica_es is called only in the first step of each exercise, before
                            ' a new sheet and grid are drawn; later steps keep that sheet and add
                            ' only the repositioned figure.
                            scarica_es()

                            Dim testo As Object = "Move the figure 5 squares upwards and then press 'Enter'. To move the figure, read the explanations on the side."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 70, 14, 10, 1, True, spieg, 1)

                            ' The sheet is drawn and MainForm.p refreshed before the grid and the
                            ' figure are painted, so those two calls come after it.
                            p_foglio_dis_6(350, 560, 0, 110, Color.Transparent, True)
                            MainForm.p.Refresh()

                            p_reticolo4_bmp(20, 320, 30, 30, 10, 18, Color.Black, Brushes.Blue, 8, 1)

                            ' In this first step the figure is created twice at the same point,
                            ' once through the _bmp variant and once through crea_poligono_pieno;
                            ' the later steps here call only the _bmp variant. X values are scaled
                            ' by rs and Y values by FontScale.
                            crea_poligono_pieno_bmp(80 * rs, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            crea_poligono_pieno(80 * rs, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)

                            ' Target (0, 5) means no columns to the right and five rows up, as the
                            ' prompt asks.
                            att_trasl_pol_reg_ret_ok(0, 5, 30, True)
                        End If
                    Case Is > 1
                        ' Once sotto_es is past 1 the scene already exists, so only the checker
                        ' runs, with all-zero arguments instead of the step's target.
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim testo As Object = "Move the figure 7 squares to the right and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 70, 14, 10, 1, True, spieg, 1)

                            ' The start point follows from the previous target: 280 - 5 × 30 =
                            ' 130, five squares above the first position. Target (7, 5) adds seven
                            ' columns.
                            crea_poligono_pieno_bmp(80 * rs, 130 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)

                            att_trasl_pol_reg_ret_ok(7, 5, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim testo As Object = "Move the figure 5 squares down and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)

                            ' 80 + 7 × 30 = 290 on X; target (7, 0) brings the row offset back to
                            ' zero, five rows down.
                            crea_poligono_pieno_bmp(290 * rs, 130 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)

                            att_trasl_pol_reg_ret_ok(7, 0, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim testo As Object = "Move the figure 7 squares to the right and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)

                            ' Y is back at 280 after target (7, 0); target (14, 0) adds seven more
                            ' columns, 80 + 14 × 30 = 500, the X used by step 5.
                            crea_poligono_pieno_bmp(290 * rs, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)

                            att_trasl_pol_reg_ret_ok(14, 0, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim testo As Object = "Move the figure 5 squares up and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)

                            ' Start (500, 280) is offset (14, 0); target (14, 5) lifts the figure
                            ' five rows, which is why step 6 draws it at (500, 130).
                            crea_poligono_pieno_bmp(500 * rs, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)

                            att_trasl_pol_reg_ret_ok(14, 5, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "What changes occurred when this geometric figure was moved? Choose the correct answer."
                            ' No explanation panel is passed, because this step is a choice
                            ' question and not a drag.
                            Dim spieg As Object = ""
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)
                            crea_poligono_pieno_bmp(500 * rs, 130 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)

                            Dim larghezza As Object
                            larghezza = New Integer() {550}
                            Dim altezza As Object
                            altezza = New Integer() {25}
                            ' Four items are laid out, one for each answer string; the same width
                            ' 550 and height 25 are in the single-element larghezza and altezza
                            ' arrays.
                            Dim x_dato As Object = calc_posx(5, 550, 4, 1)
                            Dim y_dato As Object = calc_posy(470, 25, 4, 1)
                            Dim txt As String() = {"The position of the figure on the plane has changed.", "The size of the figure has changed.", "The shape of the figure has changed.", "The orientation of the figure has changed (it has been rotated)."}
                            ' The answers are shown in a reordered sequence: shape, size,
                            ' orientation, position (txt 2, 1, 3, 0). The only true statement,
                            ' txt(0), lands in slot 4, which is why att_risposte_c receives {4}.
                            Dim testo_dato As Object() = {txt(2), txt(1), txt(3), txt(0)}
                            Dim size_testo_dato = 12
                            p_c_6(altezza, larghezza, x_dato, y_dato, size_testo_dato, testo_dato)

                            ' Reordering testo_dato requires changing this list and the identical
                            ' one in the Case Is > 1 branch.
                            att_risposte_c({4}, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps repeat the answer check with the same list instead of
                        ' drawing the choices again.
                        att_risposte_c({4}, True)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Translation exercise with the same flow as esercizio01, on a taller orange sheet; the figure
    ''' starts at (80, 346), and the targets are the cumulative offsets (12,0), (12,7), (0,7),
    ''' (6,7), (6,0) in squares of 30, followed by a question with three correct answers.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1 'imparare cosa è la traslazione
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim testo As Object = "When a figure is moved on a plane without changing its shape or size and without rotating it, the transformation is called a TRANSLATION. Translate the figure 12 squares to the right and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 80, 10, 10, 1, True, spieg, 1)

                            p_foglio_dis_6(410, 560, 0, 80, Color.Orange, True)
                            MainForm.p.Refresh()

                            p_reticolo4_bmp(20, 390, 30, 30, 12, 18, Color.Black, Brushes.Blue, 8, 1)
                            ' The last argument is 90 in every drawing of this figure, so its
                            ' orientation is the same in every step.
                            crea_poligono_pieno_bmp(80 * rs, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)
                            crea_poligono_pieno(80 * rs, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)
                            att_trasl_pol_reg_ret_ok(12, 0, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Move the figure 7 squares up and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 70, 14, 10, 1, True, spieg, 1)

                            ' 80 + 12 × 30 = 440, the point reached by target (12, 0); target (12,
                            ' 7) adds seven rows up.
                            crea_poligono_pieno_bmp(440 * rs, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            att_trasl_pol_reg_ret_ok(12, 7, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Move the figure 12 squares to the left and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)

                            ' 346 - 7 × 30 = 136, seven rows above the start; target (0, 7) brings
                            ' X back to the first column.
                            crea_poligono_pieno_bmp(440 * rs, 136 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            att_trasl_pol_reg_ret_ok(0, 7, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Move the figure 6 squares to the right and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)

                            ' Start (80, 136) is offset (0, 7); target (6, 7) gives 80 + 6 × 30 =
                            ' 260, the X used in the next step.
                            crea_poligono_pieno_bmp(80 * rs, 136 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            att_trasl_pol_reg_ret_ok(6, 7, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Move the figure 7 squares down and then press 'Enter'."
                            Dim spieg As Object = spieg_trasl_pol_reg_ret_ok
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)

                            ' Target (6, 0) drops seven rows back to Y 346, where step 6 draws the
                            ' figure for the question.
                            crea_poligono_pieno_bmp(260 * rs, 136 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            att_trasl_pol_reg_ret_ok(6, 0, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "When a figure is translated on a plane, what stays the same? Choose the correct answers."
                            Dim spieg As Object = ""
                            p_cons8(testo, 90, 14, 10, 1, True, spieg, 1)

                            crea_poligono_pieno_bmp(260 * rs, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            Dim larghezza As Object
                            larghezza = New Integer() {550}
                            Dim altezza As Object
                            altezza = New Integer() {25}
                            Dim x_dato As Object = calc_posx(5, 550, 4, 1)
                            Dim y_dato As Object = calc_posy(490, 25, 4, 1)
                            Dim txt As String() = {"The shape of the figure.", "The size of the figure.", "The orientation of the figure.", "The position of the figure."}
                            ' The display order is orientation, size, position, shape (txt 2, 1,
                            ' 3, 0). The unchanged properties, shape, size and orientation, sit in
                            ' slots 4, 2 and 1, which gives {4, 2, 1}. Position, in slot 3, is the
                            ' only wrong choice.
                            Dim testo_dato As Object() = {txt(2), txt(1), txt(3), txt(0)}
                            Dim size_testo_dato = 12
                            p_c_6(altezza, larghezza, x_dato, y_dato, size_testo_dato, testo_dato)

                            att_risposte_c({4, 2, 1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({4, 2, 1}, True)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Rotation exercise on a protractor drawn by p_goniom_bis; the figure is drawn only with
    ''' crea_poligono_pieno. att_rotaz_pol_reg_ret_ok receives a cumulative angle from the starting
    ''' orientation, positive for clockwise: 180, then 180 + 30 = 210, then 210 - 60 = 150.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ActiveStep
            Case 1 'imparare cosa è la rotazione
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim testo As Object = "Rotate the figure 180 degrees clockwise and then press the 'Enter' button. The top vertex of this figure marks 0 degrees on the protractor, so you must rotate the figure until the vertex reaches 180 degrees, which is a half turn. To rotate the figure, read the explanations on the side."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.p.Refresh()

                            p_goniom_bis(280, 240, 12, Brushes.Black, 200, 24)

                            ' The figure is drawn at (270, 220) with angle 0, the starting
                            ' orientation the prompt refers to as the 0-degree mark.
                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 3, 0)

                            ' The third argument is 30 in every step of this exercise; each turn
                            ' asked for here, 180, 30 and 60, is a multiple of it.
                            att_rotaz_pol_reg_ret_ok(180, 5, 30, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim testo As Object = "Rotate the figure another 30 degrees clockwise."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            ' The figure is redrawn at 180, the previous target, so the extra 30
                            ' degrees lead to 210.
                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 3, 180)
                            att_rotaz_pol_reg_ret_ok(210, 5, 30, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Perform a 60-degree counterclockwise rotation."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            ' The figure starts at 210; a counterclockwise turn subtracts, so 210
                            ' - 60 = 150.
                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 3, 210)

                            att_rotaz_pol_reg_ret_ok(150, 5, 30, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same flow as esercizio03, with 5 instead of 3 in the polygon call and 40 instead of 24 as
    ''' the protractor's last argument; the targets are 36, 36 + 18 = 54 and 54 + 36 = 90.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ActiveStep
            Case 1 'imparare cosa è la rotazione
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim testo As Object = "Rotate the figure 36 degrees clockwise and then press the 'Enter' button. The top vertex of this figure marks 0 degrees on the protractor, so you must rotate the figure until the vertex reaches 36 degrees."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.p.Refresh()

                            p_goniom_bis(280, 240, 12, Brushes.Black, 200, 40)

                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 5, 0)

                            ' The third argument 9 divides each turn used in this exercise: 36, 18
                            ' and 36.
                            att_rotaz_pol_reg_ret_ok(36, 5, 9, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Rotate the figure another 18 degrees clockwise."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            ' The figure is redrawn at 36, the previous target, so the next target
                            ' is 36 + 18 = 54.
                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 5, 36)
                            att_rotaz_pol_reg_ret_ok(54, 5, 9, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Perform a 36-degree rotation (when the direction of rotation is not specified, a clockwise rotation is assumed)."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 5, 54)

                            ' The prompt takes clockwise as the default, so 36 is added to the
                            ' start angle of 54, giving 90.
                            att_rotaz_pol_reg_ret_ok(90, 5, 9, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Counterclockwise turns are negative targets here: -180, then -180 + 90 = -90 for the
    ''' clockwise quarter turn, then -90 - 180 = -270.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ActiveStep
            Case 1 'imparare cosa è la rotazione
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim testo As Object = "Perform a counterclockwise rotation of a straight angle and then press the 'Enter' button. Remember that a straight angle is half a turn, which is 180 degrees, so you must rotate the figure backwards by 180 degrees."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.p.Refresh()

                            p_goniom_bis(280, 240, 12, Brushes.Black, 200, 24)

                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Orange, Color.Orange, 2, 180 * FontScale, 3, 0)

                            ' -180 is a counterclockwise half turn; the third argument 15 divides
                            ' both 180 and 90.
                            att_rotaz_pol_reg_ret_ok(-180, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Rotate the figure clockwise by a right angle, that is, a quarter turn, or 90 degrees."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            ' From -180, a clockwise right angle adds 90, giving the target -90.
                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Orange, Color.Orange, 2, 180 * FontScale, 3, -180)
                            att_rotaz_pol_reg_ret_ok(-90, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Perform a counterclockwise rotation of a straight angle, that is, a half turn (180 degrees)."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.Orange, Color.Orange, 2, 180 * FontScale, 3, -90)

                            ' -90 - 180 = -270; the target is passed without reducing it to a
                            ' range of 360, so it stays cumulative.
                            att_rotaz_pol_reg_ret_ok(-270, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Repeats the three start angles and targets of esercizio05 with a different color; the
    ''' protractor call differs only in X, 2800 instead of 280, which goes with the prompt's
    ''' "without the protractor".
    ''' </summary>
    Private Sub esercizio06()
        Select Case ActiveStep
            Case 1 'imparare cosa è la rotazione
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim testo As Object = "Now try without the protractor. Perform a counterclockwise rotation of a straight angle and then press the 'Enter' button. Remember that a straight angle is a half turn, which is 180 degrees, so you must rotate the figure backwards by 180 degrees."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 1, True, spieg, 1)

                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.p.Refresh()

                            p_goniom_bis(2800, 240, 12, Brushes.Black, 200, 24)

                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.GreenYellow, Color.GreenYellow, 2, 180 * FontScale, 3, 0)

                            att_rotaz_pol_reg_ret_ok(-180, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Rotate the figure clockwise by a right angle, that is, a quarter turn, or 90 degrees."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.GreenYellow, Color.GreenYellow, 2, 180 * FontScale, 3, -180)
                            att_rotaz_pol_reg_ret_ok(-90, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo As Object = "Perform a counterclockwise rotation of a straight angle, that is, a half turn (180 degrees)."
                            Dim spieg As Object = spieg_rotaz_pol_reg_ret_ok
                            p_cons8(testo, 110, 12, 10, 2, True, spieg, 1)

                            crea_poligono_pieno(270 * rs, 220 * FontScale, Color.GreenYellow, Color.GreenYellow, 2, 180 * FontScale, 3, -90)

                            att_rotaz_pol_reg_ret_ok(-270, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
        End Select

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
    ''' If MainForm.rit is hidden, only p_schermo runs. If it is visible, n_intervento is set to 0,
    ''' scarica_tutto runs and ritorno redraws the exercise selected by the current esercx, which is
    ''' left unchanged here.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case Is = False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select


    End Sub

    ''' <summary>
    ''' Sets the per-exercise step counts and the shared cursors before
    ''' ScreenPreparer.prep_intervento is called.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(n) is the number of ActiveStep cases that exercise n handles: 6 for the two
        ' translation exercises and 3 for each rotation exercise.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 3
        eserc(4) = 3
        eserc(5) = 3
        eserc(6) = 3
        ' Exercises 7 to 12 get zero steps.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise that has steps; ritorno subtracts esercx from it to show
        ' how many exercises remain.
        ult_eserc = 6
        esercx = 1
        ' Every cursor starts at 1, because each exercise builds its scene only on ActiveStep 1
        ' with sotto_es 1.
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ScreenPreparer.prep_intervento()
    End Sub


    ''' <summary>
    ''' Public entry point to the private ritorno, with no extra work.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub


    ''' <summary>
    ''' Counter example: with esercx 1 the text shows 6 - 1 = 5, and with esercx 6 it shows 0. The
    ''' number is assigned to the text property and converted implicitly.
    ''' </summary>
    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
        ' The routine is chosen by esercx; a value outside 1 to 12 matches no case, so only the
        ' counter is updated.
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
