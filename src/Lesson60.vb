''' <summary>
''' Lesson 60, areas and perimeters: the perimeter of a rectangle is (base + height) x 2, a length;
''' its area is base x height, in square units. The pupil computes both, tells them apart, and finds a
''' side from the perimeter.
''' </summary>
Module Lesson60

    ''' <summary>
    ''' A 6 cm x 4 cm rectangle (perimeter 20 cm, area 24 cm²); 7 cm x 3 cm and 9 cm x 5 cm; the area of
    ''' 8 m x 2 m chosen among 20 m² (its perimeter), 16 m² and 10 m².
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The perimeter of a rectangle is the length of its border: (base + height) x 2, in cm. Its area is the surface inside: base x height, in cm². Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            caselle({"base = 6 cm, height = 4 cm", "Perimeter = (6 + 4) x 2 = 20 cm", "Area = 6 x 4 = 24 cm²"}, 130)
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
                            p_cons8("A rectangle has base 7 cm and height 3 cm. Write its perimeter in cm and its area in cm². Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Perimeter = (7 + 3) x 2 = ", "Area = 7 x 3 = "}, 130)
                            att_scrivi_tab_t_3({"20", "21"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Write the perimeter and the area of the rectangle with this base and height. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"base = 9 cm, height = 5 cm", "Perimeter in cm = ", "Area in cm² = "}, 130)
                            att_scrivi_tab_t_3({"28", "45"}, {2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A rectangle has base 8 m and height 2 m. What is its area? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"20 m²", "16 m²", "10 m²"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A 30 m x 20 m field with its fence; a square of side 6 cm; two rectangles with the same area and
    ''' different perimeters; the height of a rectangle of perimeter 18 cm and base 5 cm.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A rectangular field is 30 m long and 20 m wide. How many metres of fence go around it? What is its area? Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Fence in m = ", "Area in m² = "}, 130)
                            att_scrivi_tab_t_3({"100", "600"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A square is a rectangle with four equal sides. Write the perimeter and the area of a square with sides of 6 cm. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Perimeter in cm = ", "Area in cm² = "}, 130)
                            att_scrivi_tab_t_3({"24", "36"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Compare the two rectangles: what do they have in common? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            caselle({"A: base 6 cm, height 2 cm", "B: base 4 cm, height 3 cm"}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"The same perimeter", "The same area", "Nothing"})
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
                            p_cons8("A rectangle has a perimeter of 18 cm and a base of 5 cm. Half the perimeter is base + height: find the height. Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"base + height = 18 : 2 = ", "height = result - base = "}, 130)
                            att_scrivi_tab_t_3({"9", "4"}, {1, 2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Shows the texts in a column of yellow boxes (t8_t from 1) starting at y.</summary>
    Private Sub caselle(testo As Object, y As Integer)
        Dim n As Integer = UBound(testo) + 1
        p_t8({45}, {500}, testo, calc_posx(40, 0, n, 1), calc_posy(y, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Two exercises, of 4 and 4 steps, from exercise 1 step 1.</summary>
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
