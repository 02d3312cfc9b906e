''' <summary>
''' Lesson 49, symmetries: a plane figure is symmetric when a line, its axis of symmetry, divides it
''' into two halves that overlap exactly when it is folded along the line. The pupil finds the axes
''' of capital letters and counts the axes of the common figures.
''' </summary>
Module Lesson49

    ''' <summary>
    ''' The letters with a vertical axis, a horizontal axis or both; the letter with a vertical axis and
    ''' the one with no axis chosen among three; the number of axes of H, A and F.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("A figure is symmetric when a straight line, the axis of symmetry, divides it into two halves that overlap exactly if you fold the figure along the line. Capital letters are plane figures too. Press 'Continue' to begin.", 100, 14, 12, 1, True, "", 1)
                            caselle({"Vertical axis: A  M  T  U  V", "Horizontal axis: B  C  D  E", "Both axes: H  I  O  X"}, 130)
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
                            p_cons8("Which of these letters has a vertical axis of symmetry? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"F", "M", "R"})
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
                            p_cons8("Which of these letters has no axis of symmetry? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 55, 3, 1), 16, {"E", "F", "A"})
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
                            p_cons8("How many axes of symmetry does each letter have? Write 0 if it has none. Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Axes of symmetry of H: ", "Axes of symmetry of A: ", "Axes of symmetry of F: "}, 130)
                            att_scrivi_tab_t_3({"2", "1", "0"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The axes of the square (4), the rectangle (2), the equilateral triangle (3), the isosceles
    ''' triangle (1), the scalene triangle (0) and the rhombus (2); the diagonal of a rectangle is no axis.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How many axes of symmetry does each figure have? Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Square: ", "Rectangle (not a square): ", "Equilateral triangle: "}, 130)
                            att_scrivi_tab_t_3({"4", "2", "3"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How many axes of symmetry does each figure have? The isosceles triangle here has only two equal sides. Write 0 if a figure has none. Press 'Enter' after each number.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            caselle({"Isosceles triangle: ", "Scalene triangle: ", "Rhombus (not a square): "}, 130)
                            att_scrivi_tab_t_3({"1", "0", "2"}, {1, 2, 3}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Fold a rectangle that is not a square along one of its diagonals: the two halves do not overlap exactly. Is the diagonal an axis of symmetry? Click the right grey panel.", 100, 14, 12, 1, True, "", 1)
                            p_c_6({45}, {400}, calc_posx(40, 0, 2, 1), calc_posy(250, 55, 2, 1), 16, {"Yes", "No"})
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

    ''' <summary>Two exercises, of 4 and 3 steps, from exercise 1 step 1.</summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 3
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
