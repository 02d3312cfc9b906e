''' <summary>
''' Lesson 59, surface measurements: the square metre and the units of surface, each 100 times the
''' next smaller one. The pupil chooses a unit, reads the ratios between the units and changes a
''' measure from one unit to another.
''' </summary>
Module Lesson59

    ''' <summary>
    ''' The square metre and its ratios; the unit for a country; the squares in 1 m², 1 dm² and 1 m² in
    ''' cm²; how many times 1 m² is 1 dm².
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A surface is measured in squares. The square metre (m²) is a square with sides of 1 m. Each unit of surface is 100 times the next smaller one: a square with 1 dm sides holds 10 rows of 10 squares with 1 cm sides. Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            caselle({"1 km² = 100 hm², 1 hm² = 100 dam²", "1 dam² = 100 m²", "1 m² = 100 dm²", "1 dm² = 100 cm²", "1 cm² = 100 mm²"}, 130)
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
                            p_cons8("Which unit would you use to measure the surface of a country? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"cm²", "km²", "mm²"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How many squares of the smaller unit make one square of the larger? Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"dm² in 1 m²: ", "mm² in 1 cm²: ", "cm² in 1 m²: "}, 130)
                            att_scrivi_tab_t_3({"100", "100", "10000"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How many times larger is 1 m² than 1 dm²? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"10 times", "100 times", "1000 times"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 3 m², 5 dm² and 7 cm² changed to the next smaller unit; 400 cm², 900 dm² and 200 mm² to the next
    ''' larger; the largest of three measures; the tiles of 1 dm² on a table of 1 m².
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Change each measure to the next smaller unit: multiply by 100. Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"3 m² in dm²: ", "5 dm² in cm²: ", "7 cm² in mm²: "}, 130)
                            att_scrivi_tab_t_3({"300", "500", "700"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Change each measure to the next larger unit: divide by 100. Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"400 cm² in dm²: ", "900 dm² in m²: ", "200 mm² in cm²: "}, 130)
                            att_scrivi_tab_t_3({"4", "9", "2"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which is the largest surface? Change them all to dm² first. Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"150 dm²", "2 m²", "1900 cm²"})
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
                            p_cons8("A table top measures 1 m². How many square tiles of 1 dm² are needed to cover it? Press 'Enter' after the result.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Tiles: "}, 130)
                            att_scrivi_tab_t_3({"100"}, {1}, t8_t, True)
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
