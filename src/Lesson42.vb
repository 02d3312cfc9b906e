''' <summary>
''' Lesson 42, decimal numbers: a number line between two whole numbers divided into ten equal
''' parts, each one tenth. The pupil reads the number at a red mark, finds which letter marks a
''' given number and places the halfway point.
''' </summary>
Module Lesson42

    ''' <summary>
    ''' The line from 0 to 1: 0.3 is explained, 0.7 and 0.4 are read, and 0.8 is found among the
    ''' marks at 0.2, 0.5 and 0.8.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("The line from 0 to 1 is divided into 10 equal parts: each part is one tenth, 0.1. Counting 3 parts from 0 you reach 0.3, where the red mark is. Press 'Continue' to begin.", 110, 14, 10, 1, True, "", 1)
                            retta("0", "1")
                            segno(3, Color.Red)
                            caselle({"Each part is one tenth: 0.1", "The red mark is at 0.3"}, 280)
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
                            p_cons8("Count the parts from the left end and write the number at the red mark, with a point as in 0.3. Then press 'Enter'.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            retta("0", "1")
                            segno(7, Color.Red)
                            caselle({"The red mark is at "}, 280)
                            att_scrivi_tab_t_3({"0.7"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Count the parts from the left end and write the number at the red mark, with a point as in 0.3. Then press 'Enter'.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            retta("0", "1")
                            segno(4, Color.Red)
                            caselle({"The red mark is at "}, 280)
                            att_scrivi_tab_t_3({"0.4"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which letter marks the number 0.8? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            retta("0", "1")
                            lettere(2, 5, 8)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(280, 55, 3, 1), 16, {"A", "B", "C"})
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The line from 2 to 3: 2.6 and 2.1 are read, 2.7 is found among 2.3, 2.7 and 2.9, and 2.5 is
    ''' the number halfway between 2 and 3.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("This line goes from 2 to 3 and is again divided into tenths. Count the parts from the left end and write the number at the red mark, with a point as in 2.4. Then press 'Enter'.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            retta("2", "3")
                            segno(6, Color.Red)
                            caselle({"The red mark is at "}, 280)
                            att_scrivi_tab_t_3({"2.6"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Count the parts from the left end and write the number at the red mark, with a point as in 2.4. Then press 'Enter'.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            retta("2", "3")
                            segno(1, Color.Red)
                            caselle({"The red mark is at "}, 280)
                            att_scrivi_tab_t_3({"2.1"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which letter marks the number 2.7? Click the right grey panel.", 110, 14, 10, 1, True, "", 1)
                            retta("2", "3")
                            lettere(3, 7, 9)
                            p_c_6({45}, {400}, calc_posx(40, 0, 3, 1), calc_posy(280, 55, 3, 1), 16, {"A", "B", "C"})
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
                            p_cons8("Which number is exactly halfway between 2 and 3? Count the tenths on the line, write the number with a point and press 'Enter'.", 110, 14, 10, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            retta("2", "3")
                            caselle({"Halfway between 2 and 3: "}, 280)
                            att_scrivi_tab_t_3({"2.5"}, {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Shows the sheet with a number line from x 40 to 540 (at y 60) divided into tenths, with the
    ''' whole numbers a and b written under its ends.
    ''' </summary>
    Private Sub retta(a As String, b As String)
        p_foglio_dis_6(150, 560, 0, 110, Color.White, True)
        MainForm.p.Refresh()
        p_linea_spezz_2({40, 540}, {60, 60}, Color.Black, 3)
        For LoopIndex = 0 To 10
            If LoopIndex = 0 Or LoopIndex = 10 Then
                p_linea_spezz_2({40 + 50 * LoopIndex, 40 + 50 * LoopIndex}, {45, 75}, Color.Black, 3)
            Else
                p_linea_spezz_2({40 + 50 * LoopIndex, 40 + 50 * LoopIndex}, {52, 68}, Color.Black, 2)
            End If
        Next
        p_l2({28}, {30}, {a, b}, {30, 530}, {195}, {New Font("arial", 16 * FontScale, FontStyle.Bold)}, {1}, {0}, {Color.White}, {Color.Black})
    End Sub

    ''' <summary>Marks the point that is the given number of tenths from the left end of the line.</summary>
    Private Sub segno(decimi As Integer, colore As Color)
        p_linea_spezz_2({40 + 50 * decimi, 40 + 50 * decimi}, {35, 85}, colore, 5)
    End Sub

    ''' <summary>Marks three points, at d1, d2 and d3 tenths, and writes A, B and C above them.</summary>
    Private Sub lettere(d1 As Integer, d2 As Integer, d3 As Integer)
        segno(d1, Color.Red)
        segno(d2, Color.Red)
        segno(d3, Color.Red)
        p_l2({26}, {24}, {"A", "B", "C"}, {32 + 50 * d1, 32 + 50 * d2, 32 + 50 * d3}, {115}, {New Font("arial", 14 * FontScale, FontStyle.Bold)}, {1}, {0}, {Color.White}, {Color.Black})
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
