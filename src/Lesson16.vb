''' <summary>
''' Runs two step-by-step geometry word problems about fencing a plot, each a state machine keyed on
''' the shared counters ActiveStep and sotto_es. prep_int seeds the step count of each exercise and
''' the counters, then hands over to prep_intervento. inizio either calls p_schermo or resets
''' n_intervento, calls scarica_tutto and re-enters through ritorno. ritorno shows how many
''' exercises remain and dispatches on esercx to the matching esercizio routine. Within a step,
''' sub-step 1 builds the screen only when ExerciseGenerator.memorizza returns "inizio", setting the
''' instruction text first and arming an att_* routine last, while later sub-steps call an att_*
''' routine again.
''' </summary>
Module Lesson16
    ''' <summary>
    ''' Garden problem: the perimeter of the 30 by 20 m garden is 30+30+20+20 = 100, and subtracting
    ''' the 3 m opening gives 97 m of wire mesh. Its seven ActiveStep cases match eserc(1) = 7 set
    ''' in prep_int, so adding or removing a step means changing both.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The screen is built only when this call returns "inizio"; an empty
                        ' result runs nothing in this step.
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The problem text keys "probl_15" and "f.i.n.e.15" are specific
                                ' to this exercise; exercise 2 passes the same keys ending in 16.
                                prep_cons.p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 90, 14, 12, 9, True, "", 3)
                                prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_15", "f.i.n.e.15")
                                ' One image: as_a selects 417, with xs_a and ys_a giving 310 and
                                ' 340; exercise 2 uses 418 at 340 and 350.
                                Dim ms_a(0) As Integer, xs_a() As Integer = {310}, ys_a() As Integer = {340}, prs As Double() = {0.9}, as_a() As Integer = {417}
                                p_im2(xs_a, ys_a, as_a, prs, ms_a)

                                'Prepara le stringhe di testo.
                                'tipo y t2_t3
                                Dim a0 As String = "Garden opening = "
                                Dim a1 As String = "Garden length = "
                                Dim a2 As String = "Garden width = "
                                ' The dotted gaps in a3 and a4 stand for the answers 100 and 97
                                ' that steps 5 and 6 ask for.
                                Dim a3 As String = "The perimeter of the garden measures ....... meters."
                                Dim a4 As String = "To fence the garden, you need ....... meters of wire mesh."
                                Dim cl_test() As Color = {Color.Black}
                                Dim fo_test() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                ' larghezze, posx and posy hold one entry per label in testi,
                                ' five here for a0 to a4. A new label needs an entry in each.
                                Dim larghezze() As Integer = {300, 300, 300, 550, 550}
                                Dim altezze() As Integer = {28}
                                Dim posx As Integer() = {1, 1, 1, 1, 1}
                                ' The data rows at 250, 280 and 310 sit 30 apart just below the
                                ' Data heading at 230, and the answer sentences at 540 and 570 sit
                                ' below the Answers heading at 520.
                                Dim posy() As Integer = {250, 280, 310, 540, 570}
                                Dim cl_matxt() As Color = {Color.Yellow}
                                Dim testi(4) As Object
                                testi(0) = a0 : testi(1) = a1 : testi(2) = a2 : testi(3) = a3 : testi(4) = a4
                                ' p_t takes heights before widths, while p_t2_7 below takes widths
                                ' before heights, so the argument order must follow each routine.
                                p_t(altezze, larghezze, testi, posx, posy, cl_matxt, cl_test, fo_test)
                                'Scrive i numeri del testo.
                                larghezze = {250} : altezze = {30} : posx = {1, 1} : posy = {419, 454}
                                cl_matxt = {Color.White}
                                ' The two empty strings give two blank white rows at 419 and 454
                                ' under the Operations heading at 400; the prompts of steps 3 and
                                ' 4 call them the first and second white card or box.
                                testi = {"", ""}
                                'TIPO_9
                                p_t2_7(larghezze, altezze, posx, posy, cl_matxt, testi, 14)
                                'ELENCO: p_t2_7 - p_ln2_7 - p_l2_7 - p_t3_8 - p_l3_8 - p_t 
                                larghezze = {100} : altezze = {20} : posx = {1, 1, 1} : posy = {230, 400, 520}
                                cl_matxt = {Color.LightCyan}
                                testi = {"Data", "Operations", "Answers"}
                                'tipo_13
                                p_l2_7(altezze, larghezze, posx, posy, testi, 10, cl_matxt)
                                ' This screen expects no typed answer, so att_niente is armed and
                                ' the learner moves on with Continue.
                                att_niente()

                            Case ""
                        End Select

                    ' Later sub-steps of the intro only re-arm att_niente; the labels built above
                    ' are not drawn again.
                    Case Is > 1
                        att_niente()

                    Case Else

                End Select
            ' Step 2: the three answers line up with posizioni 1 to 3, in the order the data
            ' labels were drawn: opening 3 m, length 30 m, width 20 m.
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim st1 As String = "Complete the data section by writing the number related to that item and the corresponding unit symbol."
                                p_cons3(st1, spieg_scrivi, 2)
                                'TIPO_4
                                Dim posizioni() As Integer = {1, 2, 3}
                                Dim risposte(2) As String
                                risposte(0) = "3m" : risposte(1) = "30m" : risposte(2) = "20m"
                                att_scrivi_tab_t_3(risposte, posizioni, Cards, True)
                            Case ""

                        End Select

                    Case Is > 1

                        ' After sub-step 1 the checker gets zeros in place of the answer list,
                        ' positions and cards, unlike step 5, which repeats its full arguments.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                    Case Else

                End Select
            ' Step 3: two 30s and two 20s have 4!/(2!·2!) = 6 distinct orderings, and the list
            ' holds exactly those six sums, each with the result 100; the 1 points the check at
            ' the first white card.
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)

                            Case "inizio"
                                Dim st1 As String = "Write the first operation with its result on the white card and then press 'Enter'." : p_cons1(st1)
                                'TIPO rs12s b_rtb6x ut9s c_lab6x a_1a  e_5 j_1 d_3 
                                Dim risposte(5) As String
                                risposte(0) = "30+30+20+20=100"
                                risposte(1) = "30+20+30+20=100"
                                risposte(2) = "30+20+20+30=100"
                                risposte(3) = "20+20+30+30=100"
                                risposte(4) = "20+30+20+30=100"
                                risposte(5) = "20+30+30+20=100"
                                '^^^^^^^^^^^^CL_TROPPO LUNGO 
                                att_scrivi_etich_mult_t2_3(risposte, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                        Exit Select
                End Select
            ' Step 4 subtracts the 3 m opening from the perimeter of step 3, 100 - 3 = 97; the 2
            ' points the check at the second white box.
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim st As String = "Write the second operation with its result in the second white box and then press 'Enter'." : Dim st1 As String = "" : p_cons3(st, st1, 3)

                                Dim risposte(1) As String
                                risposte(0) = "100-3=97" : risposte(1) = "100-3=97"
                                att_scrivi_etich_mult_t2_3(risposte, 2, True)

                            Case ""
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                    Case Else

                End Select
            ' Step 5 asks for the first answer, 100, written into the gap of the perimeter
            ' sentence; coda is the text that follows the gap, " meters." as at the end of a3.
            Case 5


                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim st As String = "Complete the box with the first answer." : Dim st1 = spieg_scrivi_etich_mezzo_t : p_cons3(st, st1, 1)

                                Dim risposta As String = "100" : Dim coda As String = " meters."
                                att_scrivi_etich_mezzo_t(risposta, Cards(4), coda, 7, True)
                        End Select
                    ' Unlike steps 2 to 4, a later sub-step repeats the full call, so any change
                    ' to the answer must be made in both branches.
                    Case Is > 1

                        Dim risposta As String = "100" : Dim coda As String = " meters."
                        att_scrivi_etich_mezzo_t(risposta, Cards(4), coda, 7, True)

                End Select
            ' Step 6 does the same for the mesh sentence a4: answer 97 followed by " meters of
            ' wire mesh.", in Cards(5) instead of Cards(4).
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim st As String = "Complete the box with the second answer." : Dim st1 = spieg_scrivi_etich_mezzo_t : p_cons3(st, st1, 1)

                                Dim risposta As String = "97" : Dim coda As String = " meters of wire mesh."
                                att_scrivi_etich_mezzo_t(risposta, Cards(5), coda, 7, True)
                        End Select
                    Case Is > 1
                        Dim risposta As String = "97" : Dim coda As String = " meters of wire mesh."
                        att_scrivi_etich_mezzo_t(risposta, Cards(5), coda, 7, True)

                End Select

            ' Final step: only a message and att_niente; 7 is the last case, matching eserc(1).
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim st As String = "The problem is finished, you may proceed."
                                p_cons1(st)
                                att_niente()
                        End Select
                    Case Is > 1

                        att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Square plot problem: side 76 m, so the perimeter is 76 x 4 = 304 and the mesh is 304 - 8.5 =
    ''' 295.5 m. Eight ActiveStep cases match eserc(2) = 8; unlike exercise 1, steps 4 and 6 have
    ''' the learner work each operation on a column grid instead of typing its result.
    ''' </summary>
    Private Sub esercizio02()

        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'TIPO_15 b_rtb6x
                                Dim st3 As String = "Solve this two‑step problem. Press 'Continue' to begin."
                                Dim spieg As String = ""
                                p_cons8(st3, 110, 18, 12, 9, True, spieg, 3)
                                ' Problem text keys end in 16, where exercise 1 uses 15.
                                prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_16", "f.i.n.e.16")

                                'TIPO_9 a_im2x 
                                Dim ms_a(0) As Integer, xs_a() As Integer = {340}, ys_a() As Integer = {350}, prs As Integer() = {1},
                                as_a() As Integer = {418}
                                p_im2(xs_a, ys_a, as_a, prs, ms_a)

                                ' Four labels: three data rows at 250, 280 and 310 and a single
                                ' answer sentence at 540, which is why the heading below reads
                                ' "Answer".
                                Dim h_tx() As Integer = {250, 250, 250, 550}
                                Dim v_tx() As Integer = {28}
                                Dim posx() As Integer = {1, 1, 1, 1}
                                Dim posy() As Integer = {250, 280, 310, 540}
                                'TIPO_10
                                Dim clr_tx() As Color = {Color.Yellow}
                                Dim st_tx(3) As Object
                                st_tx(0) = "Opening = " : st_tx(1) = "Side = " : st_tx(2) = "Profit from 1 kg of bread = " : st_tx(3) = "To fence the square, you need ....... meters of wire mesh."
                                Dim cl_tx() As Color = {Color.Black}
                                Dim fo_tx(0) As Font : fo_tx(0) = New Font("arial", 12 * FontScale, FontStyle.Bold)
                                ' Here h_tx carries the widths and v_tx the heights; p_t takes
                                ' heights first, as in exercise 1.
                                p_t(v_tx, h_tx, st_tx, posx, posy, clr_tx, cl_tx, fo_tx)

                                'Rendere invisibile il secondo valore
                                Cards(3).Visible = False

                                'TIPO_10 a_t1_1x t2_t3sx p_t3_1x
                                h_tx = {250} : v_tx = {30} : posx = {1, 1} : posy = {419, 454} : clr_tx = {Color.White}
                                st_tx = {"", ""}
                                ' sc is reused: 14 for the blank operation rows, then set to 10
                                ' for the headings.
                                Dim sc As Integer = 14
                                'TIPO_9
                                p_t2_7(h_tx, v_tx, posx, posy, clr_tx, st_tx, sc)

                                'TIPO_13
                                h_tx = {100} : v_tx = {20} : posx = {1, 1, 1} : posy = {230, 400, 520}
                                Dim elenc(2) As Object, clrc As Color() = {Color.LightCyan}
                                elenc(0) = "Data" : elenc(1) = "Operations" : elenc(2) = "Answer" : sc = 10
                                p_l2_7(v_tx, h_tx, posx, posy, elenc, sc, clrc)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                    Case Else

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim st1 As String = "Complete the data section by writing the number related to that item."
                                p_cons3(st1, spieg_scrivi, 2)
                                'TIPO_4
                                Dim posizioni() As Integer = {1, 2, 3}
                                ' Only two answers are asked against three positions: the opening
                                ' 8.5 m and the side 76 m.
                                Dim risposte(1) As String
                                risposte(0) = "8.5m" : risposte(1) = "76m"
                                att_scrivi_tab_ucase_t_3(risposte, posizioni, Cards, True)
                            Case ""

                        End Select
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                    Case Else

                End Select
            Case 3

                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)

                            Case "inizio"
                                Dim st As String = "Write the first operation without the result on the white card and then press 'Enter'."
                                ' The console font is set to 14 scaled by FontScale before p_cons1
                                ' writes this prompt.
                                MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)
                                p_cons1(st)
                                ' Four accepted forms: both factor orders, each with or without a
                                ' trailing "=", since the result is worked on the grid in step 4.
                                Dim risposte(3) As String
                                risposte(0) = "76x4="
                                risposte(1) = "76x4"
                                risposte(2) = "4x76="
                                risposte(3) = "4x76"

                                att_scrivi_etich_mult_t2_3(risposte, 1, True)
                        End Select
                    ' Later sub-steps re-arm the check with the same four forms rather than zeros,
                    ' so edits to the list belong in both branches.
                    Case Is > 1
                        Dim risposte(3) As String
                        risposte(0) = "76x4="
                        risposte(1) = "76x4"
                        risposte(2) = "4x76="
                        risposte(3) = "4x76"

                        att_scrivi_etich_mult_t2_3(risposte, 1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)

                            Case "inizio"
                                Dim st As String = "Do the operation on the grid (read the explanations beside it)."
                                Dim sp As String = spieg_operaz
                                p_cons3(st, sp, 1)
                                ' Each character is placed by the same index in riga1 (column) and
                                ' riga2 (row): 7 and 6 in columns 3 and 4 of row 2, x in column 5
                                ' of row 2, then 4 in column 4 and = in column 5 of row 3, so the
                                ' multiplier sits under the units digit 6.
                                Dim ch(4) As String : ch(0) = "7" : ch(1) = "6" : ch(2) = "x" : ch(3) = "4" : ch(4) = "="

                                '    colonna     1 riga,  1  riga2
                                Dim riga1(4) As Integer, riga2(4) As Integer
                                ' 5 a pos mezza, 3 a destra: 8 in tutto max x ora.     Fa le x, "."
                                riga1 = {3, 4, 5, 4, 5} : riga2 = {2, 2, 2, 3, 3}
                                Dim riga1dec(0) As Integer : riga1dec = {2} : Dim riga2dec(0) As Integer : riga2dec = {4}
                                Dim resdec(0) As Integer : resdec = {4}

                                'PREP_OPERAZ
                                Dim x As Integer = 1

                                Dim pnt_dim As Integer = 18 : Dim y1 As Integer = 6 : Dim y2 As Integer = 5
                                ' The same y1, y2 and x are passed to att_operaz below, so the two
                                ' calls must use matching values.
                                p_operaz(330, 350, 30, 30, y1, y2, ch, riga1, riga2, riga1dec, riga2dec, resdec, pnt_dim, x)
                                Dim sp2 As String
                                sp2 = "Write the result"


                                'PREP_OPERAZ
                                'RIGA 2
                                Dim ch3(2) As String
                                ' The expected result 304 is listed units first: 4 in column 4, 0
                                ' in column 3, 3 in column 2, all in row 4, which puts the units 4
                                ' under the 6 of 76.
                                ch3(0) = "4" : ch3(1) = "0" : ch3(2) = "3"
                                Dim riga3(2) As Integer : riga3 = {4, 3, 2}
                                Dim riga4(2) As Integer : riga4 = {4, 4, 4}


                                Dim posiz(0) As Integer
                                Dim sptxt_z As Object() = {sp2}

                                Dim ab(0) As Integer
                                ' att_operaz receives the expected digits ch3 with their columns
                                ' riga3 and rows riga4, the hint text, and the same y1, y2 and x
                                ' given to p_operaz.
                                att_operaz(ch3, riga3, riga4, posiz, sptxt_z, ab, y1, y2, x)
                        End Select
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 5

                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)

                            Case "inizio"

                                'Cancella le tracce delle operazioni senza virgola  
                                For LoopIndex = 1 To 50 : OperationBoxes(LoopIndex).visible = False : Next

                                'cancella le lineate
                                For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next
                                For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).tag = "" : Next
                                MainForm.curs.Visible = False

                                ' The first operation is shown already solved, 76 x 4 = 304, in
                                ' the first answer box, since the learner did it on the grid
                                ' rather than typing its result.
                                AnswerBoxes(1).Text = "76 x 4 = 304"


                                'tipo scrivo3_4 a_5 c_lab6x d_3  j_1 c_3 
                                Dim risposte(1) As String
                                ' Both accepted forms leave out the result, with or without "=",
                                ' because step 6 computes 304 - 8.5 on the grid.
                                risposte(0) = "304-8.5"
                                risposte(1) = "304-8.5="

                                Dim st As String = "Write the second operation in the second white box without the result and then press 'Enter'." : Dim st1 As String = "" : p_cons3(st, st1, 3)
                                att_scrivi_etich_mult_t2_3(risposte, 2, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)

                            Case "inizio"
                                Dim st As String = "Do the operation on the grid (read the explanations beside it)."
                                Dim sp As String = spieg_operaz
                                p_cons3(st, sp, 1)
                                ' Subtraction layout: 304 in columns 2 to 4 of row 2, minus in
                                ' column 6; in row 3, "8." in column 4 and 5 in column 5, so 8
                                ' sits under the units 4 and 5 in the tenths column; = goes in
                                ' column 6.
                                Dim ch(6) As String : ch(0) = "3" : ch(1) = "0" : ch(2) = "4" : ch(3) = "-" : ch(4) = "8." : ch(5) = "5" : ch(6) = "="

                                '    colonna     1 riga,  1  riga2
                                Dim riga1(6) As Integer, riga2(6) As Integer
                                ' 5 a pos mezza, 3 a destra: 8 in tutto max x ora.     Fa le x, "."
                                riga1 = {2, 3, 4, 6, 4, 5, 6} : riga2 = {2, 2, 2, 2, 3, 3, 3}
                                Dim riga1dec(0) As Integer : riga1dec = {2} : Dim riga2dec(0) As Integer : riga2dec = {4}
                                Dim resdec(0) As Integer : resdec = {5}

                                'PREP_OPERAZ
                                Dim x As Integer = 1

                                Dim pnt_dim As Integer = 14 : Dim y1 As Integer = 7 : Dim y2 As Integer = 5
                                ' pnt_dim is 14 here against 18 in step 4, and y1 is 7 instead of
                                ' 6; these y values are passed again to att_operaz_virgola.
                                p_operaz(330, 350, 30, 30, y1, y2, ch, riga1, riga2, riga1dec, riga2dec, resdec, pnt_dim, x)

                                'va sotto e attiva un textbox di 3 cifre intere e 1 decimale.
                                'tipo b_rtb6x
                                Dim sp2 As String
                                sp2 = "Write the result"

                                'PREP_OPERAZ
                                'RIGA 2
                                Dim ch3(4) As String
                                ' The result 295.5 in row 4, right to left: 5 in column 5, 5 in
                                ' column 4, 9 in column 3, 2 in column 2, and the point in column
                                ' 4 beside the units, like "8." above.
                                ch3(0) = "5" : ch3(1) = "5" : ch3(2) = "9" : ch3(3) = "2" : ch3(4) = "."
                                Dim riga3(4) As Integer : riga3 = {5, 4, 3, 2, 4}
                                Dim riga4(4) As Integer : riga4 = {4, 4, 4, 4, 4}
                                Dim resdec2(0) As Integer : resdec2 = {7}

                                Dim sptxt_z As Object() = {sp2}

                                Dim ab(0) As Integer
                                x = 1
                                ' The decimal variant is used because the result has a tenths
                                ' digit; x is set to 1 again just before the call.
                                att_operaz_virgola(ch3, riga3, riga4, resdec2, sptxt_z, ab, y1, y2, x)
                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)

                            Case "inizio"

                                'Cancella le tracce delle operazioni senza virgola  
                                For LoopIndex = 1 To 35 : OperationBoxes(LoopIndex).visible = False : Next

                                'cancella le lineate
                                For LoopIndex = 1 To 10 : LineBoxes(LoopIndex).visible = False : Next

                                MainForm.curs.Visible = False

                                ' Shows the solved second operation, 304 - 8.5 = 295.5, in the
                                ' second answer box.
                                AnswerBoxes(2).Text = "304 - 8.5 = 295.5"

                                Dim st1 As String = "Complete the card with the answer." : Dim st2 = spieg_scrivi_etich_mezzo_t : p_cons3(st1, st2, 1)
                                'tipo scrivo3_4 a_5 c_lab6x  g_1 c_3 
                                Dim al1 As String = "295.5" : Dim al2 As String = " meters of wire mesh."
                                ' Answer 295.5 goes into the gap of the mesh sentence, followed by
                                ' al2; here 4 is passed directly, where exercise 1 passes a Cards
                                ' element.
                                att_scrivi_etich_mezzo_t_5(al1, 4, al2, 7, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)
                End Select


            ' Final step 8, matching eserc(2) = 8.
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case ExerciseGenerator.memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim st As String = "The problem is finished, you may proceed."
                                p_cons1(st)
                                att_niente()


                        End Select
                    Case Is > 1

                        att_niente()
                End Select
        End Select
    End Sub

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
    ''' When MainForm.rit is hidden, only p_schermo runs; when it is visible, n_intervento is reset
    ''' to 0, scarica_tutto runs, and ritorno re-enters the exercise chosen by esercx with the step
    ''' counters left as they were.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
                Exit Sub

            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Seeds the run: eserc holds the step count of each exercise, 7 and 8 for the two written ones
    ''' and 0 for the rest; ult_eserc = 2 is the last exercise; esercx, ActiveStep, sotto_es and
    ''' sotto_sotto_es start at 1 before prep_intervento is called.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 7 : eserc(2) = 8 : eserc(3) = 0 : eserc(4) = 0
        eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0
        eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ult_eserc = 2 : esercx = 1 : ActiveStep = 1 : sotto_es = 1 : sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry so that other code can re-enter the current step through the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    'MAT4_2
    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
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
