''' <summary>
''' Lesson 55, flowcharts: the graphic conventions of a flowchart. The oval marks the start and the
''' end, the rectangle an action, the parallelogram data read or written, the rhombus a question with
''' a yes and a no exit, and the arrows the order of the steps.
''' </summary>
Module Lesson55

    ''' <summary>
    ''' The five conventions; the shape for START and END, the one for a yes / no question and the one
    ''' for an action, each chosen among three.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A flowchart shows the steps that solve a problem, as shapes joined by arrows. Each shape has its own meaning: learn them. Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            caselle({"Oval: START and END", "Rectangle: an action to do", "Parallelogram: read or write data", "Rhombus: a question, yes or no", "Arrow: the order of the steps"}, 130)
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
                            p_cons8("Which shape do you use for START and END? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"Rectangle", "Oval", "Rhombus"})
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
                            p_cons8("Which shape holds a question whose answer is yes or no? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"Rhombus", "Oval", "Parallelogram"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which shape do you use for the action 'Add 5 to the number'? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            caselle({"Add 5 to the number"}, 130)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"Oval", "Parallelogram", "Rectangle"})
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The shape for reading and writing data; the arrows leaving a rhombus, START and END; a flowchart
    ''' from START to END followed with N = 7; what an arrow shows.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which shape do you use for 'Read the number' or 'Write the result'? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"Parallelogram", "Rectangle", "Oval"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How many arrows leave each shape? A question has two answers, yes and no; after END nothing follows. Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Arrows leaving a rhombus: ", "Arrows leaving START: ", "Arrows leaving END: "}, 130)
                            att_scrivi_tab_t_3({"2", "1", "0"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Follow this flowchart from START, one box after the other, and write the number it writes out. Press 'Enter' after the number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"START", "Read N = 7", "Multiply N by 3", "Add 1 to N", "Write N: "}, 130)
                            att_scrivi_tab_t_3({"22"}, {5}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("What does an arrow show in a flowchart? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"A question", "The order of the steps", "The end of the problem"})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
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
