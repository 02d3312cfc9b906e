''' <summary>
''' Lesson 45, sets: the intersection A ∩ B is the set of the elements that belong to both A and
''' B; in the diagram (two overlapping circles) it is the part the circles share. The pupil reads
''' intersections from diagrams and places elements in a diagram.
''' </summary>
Module Lesson45

    ''' <summary>
    ''' A = even numbers up to 12, B = multiples of 3 up to 12, A ∩ B = {6, 12} is explained; then
    ''' the divisors of 12 and of 15: A ∩ B has 2 elements, it is {1, 3}, and its elements go in
    ''' the common part.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A = {2, 4, 6, 8, 10, 12} and B = {3, 6, 9, 12}. The intersection of A and B, written A ∩ B, is the set of the elements that belong to both A and B: in the diagram it is the part the two circles have in common. Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            diagramma(190, 350, {"A", "B"}, {"2", "4", "8", "10"}, {"6", "12"}, {"3", "9"})
                            caselle({"A ∩ B = {6, 12}"}, 375)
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
                            p_cons8("A = {1, 2, 3, 4, 6, 12} (the divisors of 12) and B = {1, 3, 5, 15} (the divisors of 15). Look at the diagram: how many elements does A ∩ B have? Press 'Enter' after the number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            diagramma(190, 350, {"A", "B"}, {"2", "4", "6", "12"}, {"1", "3"}, {"5", "15"})
                            caselle({"Number of elements of A ∩ B: "}, 375)
                            att_scrivi_tab_t_3({"2"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A = {1, 2, 3, 4, 6, 12} (the divisors of 12) and B = {1, 3, 5, 15} (the divisors of 15). Which set is A ∩ B? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            diagramma(190, 350, {"A", "B"}, {"2", "4", "6", "12"}, {"1", "3"}, {"5", "15"})
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(375, 55, 3, 1), 16, {"{1, 2, 3, 4, 5, 6, 12, 15}", "{1, 3}", "{2, 4, 6, 12}"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("In a diagram, where do you write an element that belongs to both A and B? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            diagramma(190, 350, {"A", "B"}, {"2", "4", "6", "12"}, {"1", "3"}, {"5", "15"})
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(375, 55, 3, 1), 16, {"In the part of A outside B", "In the part the two circles share", "Outside both circles"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The pupil places 10 (in A ∩ B), 25 (only in A) and 30 (only in B) in the diagram of A = {5,
    ''' 10, 15, 20, 25} and B = {10, 20, 30, 40}, then reads from it that A ∩ B = {10, 20}.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A = {5, 10, 15, 20, 25} and B = {10, 20, 30, 40}. Where does 10 go in the diagram? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            diagramma(190, 350, {"A", "B"}, {}, {}, {})
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(375, 55, 3, 1), 16, {"Only in A", "In the common part, A ∩ B", "Only in B"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A = {5, 10, 15, 20, 25} and B = {10, 20, 30, 40}. Where does 25 go in the diagram? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            diagramma(190, 350, {"A", "B"}, {}, {"10"}, {})
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(375, 55, 3, 1), 16, {"Only in A", "In the common part, A ∩ B", "Only in B"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A = {5, 10, 15, 20, 25} and B = {10, 20, 30, 40}. Where does 30 go in the diagram? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            diagramma(190, 350, {"A", "B"}, {"25"}, {"10"}, {})
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(375, 55, 3, 1), 16, {"Only in A", "In the common part, A ∩ B", "Only in B"})
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A = {5, 10, 15, 20, 25} and B = {10, 20, 30, 40}. The diagram is complete. How many elements does A ∩ B have, and which is the largest? Press 'Enter' after each number.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            diagramma(190, 350, {"A", "B"}, {"5", "15", "25"}, {"10", "20"}, {"30", "40"})
                            caselle({"Elements of A ∩ B: ", "Largest element of A ∩ B: "}, 375)
                            att_scrivi_tab_t_3({"2", "20"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Shows the sheet with the diagram of two sets (Lesson25 draws its own with it): the first
    ''' circle (blue) around x = cxA, the second (red) around x = cxB, named by nomi, with the
    ''' elements of the first set only, those between the centres (the part the circles share when
    ''' they overlap, outside both when they are apart) and those of the second set only. The sheet
    ''' reaches 210 past the second centre, so that its name stays on it.
    ''' </summary>
    Public Sub diagramma(cxA As Integer, cxB As Integer, nomi As Object, soloA As Object, in_mezzo As Object, soloB As Object)
        p_foglio_dis_6(250, cxB + 210, 0, 110, Color.White, True)
        MainForm.p.Refresh()
        cerchio(cxA, Color.Blue)
        cerchio(cxB, Color.Red)
        p_l2({26}, {30}, nomi, {cxA - 135, cxB + 150}, {115}, {New Font("arial", 16 * FontScale, FontStyle.Bold)}, {1}, {0}, {Color.White}, {Color.Black})
        elementi(soloA, cxA - 95, 2)
        elementi(in_mezzo, (cxA + cxB) \ 2 - 20, 1)
        elementi(soloB, cxB - 10, 2)
    End Sub

    ''' <summary>Draws a circle of radius 120 around (cx, 125) on the sheet, as 36 short segments.</summary>
    Private Sub cerchio(cx As Integer, colore As Color)
        For LoopIndex = 0 To 35
            Dim a1 As Double = LoopIndex * Math.PI / 18, a2 As Double = (LoopIndex + 1) * Math.PI / 18
            p_linea_spezz_2({CInt(cx + 120 * Math.Cos(a1)), CInt(cx + 120 * Math.Cos(a2))}, {CInt(125 + 115 * Math.Sin(a1)), CInt(125 + 115 * Math.Sin(a2))}, colore, 2)
        Next
    End Sub

    ''' <summary>Writes the elements in rows of the given number of columns, starting at x (form y 175).</summary>
    Private Sub elementi(testo As Object, x As Integer, colonne As Integer)
        Dim righe As Integer = (UBound(testo) + colonne) \ colonne
        If righe = 0 Then Exit Sub
        p_l2({28}, {36}, testo, calc_posx(x, 50, righe, colonne), calc_posy(175, 45, righe, colonne), {New Font("arial", 14 * FontScale, FontStyle.Bold)}, {1}, {0}, {Color.White}, {Color.Black})
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        Dim n As Integer = UBound(testo) + 1
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises of 4 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>Shows how many exercises follow and runs the current one.</summary>
    Private Sub ritorno()
        MainForm.conta_es.Text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub
End Module
