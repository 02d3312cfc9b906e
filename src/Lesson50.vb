''' <summary>
''' Lesson 50, areas: the area of a rectangle is the number of unit squares that cover it, that is
''' base x height, in square units. The pupil counts rows of squares, computes areas, and finds a
''' side from the area.
''' </summary>
Module Lesson50

    ''' <summary>
    ''' 5 cm x 3 cm = 15 cm² as 3 rows of 5 squares; the areas of four rectangles; the area of a
    ''' 10 m x 7 m rectangle chosen among its sum, its perimeter and its area.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The area of a rectangle is the number of unit squares that cover it. A rectangle 5 cm long and 3 cm high holds 3 rows of 5 squares of 1 cm²: its area is base x height. Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            caselle({"base = 5 cm, height = 3 cm", "3 rows of 5 squares of 1 cm²", "Area = 5 x 3 = 15 cm²"}, 130)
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
                            p_cons8("A rectangle has base 6 cm and height 4 cm. How many squares of 1 cm² cover it? Write its area in cm². Press 'Enter' after the result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Area = base x height", "Area = 6 x 4 = "}, 130)
                            att_scrivi_tab_t_3({"24"}, {2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Write the area (A) of each rectangle in cm², from its base (b) and height (h). Press 'Enter' after each result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"b = 8 cm, h = 5 cm: A = ", "b = 9 cm, h = 3 cm: A = ", "b = 12 cm, h = 2 cm: A = "}, 130)
                            att_scrivi_tab_t_3({"40", "27", "24"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("What is the area of a rectangle with base 10 m and height 7 m? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"17 m²", "34 m²", "70 m²"})
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A garden of 15 m x 6 m; the height of a rectangle of 36 cm² with base 9 cm; 8 x 3 and 6 x 4
    ''' have the same area; the tiles of 1 m² on a floor of 5 m x 4 m.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A rectangular garden is 15 m long and 6 m wide. What is its area in m²? Press 'Enter' after the result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Area = 15 x 6 = "}, 130)
                            att_scrivi_tab_t_3({"90"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A rectangle has an area of 36 cm² and a base of 9 cm. Which number multiplied by 9 gives 36? That is its height in cm. Press 'Enter' after the result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"height = 36 : 9 = "}, 130)
                            att_scrivi_tab_t_3({"4"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which rectangle has the larger area? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            caselle({"A: base 8 cm, height 3 cm", "B: base 6 cm, height 4 cm"}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"A", "B", "They have the same area"})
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
                            p_cons8("A floor 5 m long and 4 m wide is covered with square tiles of 1 m². How many tiles are needed? Press 'Enter' after the result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Tiles = "}, 130)
                            att_scrivi_tab_t_3({"20"}, {1}, t8_t, True)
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
