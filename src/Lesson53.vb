''' <summary>
''' Runs a six-exercise lesson on long division with a decimal dividend, shown on MainForm. prep_int
''' fills the eserc table, sets the counters and the starting position, then calls prep_intervento.
''' inizio and ritorno_int later re-enter through ritorno, which writes the count of exercises left
''' and dispatches on esercx to one esercizioNN routine. Each routine branches on the shared
''' ActiveStep and sotto_es, and draws only when memorizza returns "inizio". Each problem is held in
''' parallel arrays of cell text and X and Y coordinates; in every call shown, the three arrays have
''' the same length and the Nth string lines up with the Nth X and Y entry.
''' </summary>
Module Lesson53
    ''' <summary>
    ''' Exercise 1, 28.64 ÷ 3, is split across two steps: ActiveStep 1 lays out the problem and
    ''' ActiveStep 2 fills in the worked answer, matching eserc(1) = 2 in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called twice, once with only the 12th optional argument set
                        ' and once with only the 14th; drawing happens only when the first result
                        ' equals "inizio", and because both are Object the comparison is
                        ' late-bound.
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim stato_fine As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim spieg_operaz As Object = "Perform this division with a decimal dividend. Before you begin, press 'Enter' and then follow the instructions that will appear on this panel."
                            Dim spieg_punto As Object = ""
                            p_cons8(spieg_operaz, 110, 14, 12, 2, True, spieg_punto, 1)
                            ' The seven strings read "2 8. 6 4 : 3 =" along row 2, columns 2 to 8,
                            ' so the dividend's point travels attached to the digit "8" rather
                            ' than taking a cell of its own.
                            Dim val_p As Object = New String() {"2", "8.", "6", "4", ":", "3", "="}
                            Dim indic_X_p As Object = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim indic_Y_p As Object = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            Dim indic_X_S As Object = New Integer() {2}
                            Dim indic_X_I As Object = New Integer() {4}
                            Dim indic_Y_I As Object = New Integer() {2}
                            Dim sfondo As Object = 0
                            ' This call passes the pair 12, 6, whereas exercises 2, 4, 5 and 6
                            ' pass 13, 7; the leading values 80, 200, 40, 40 and the 20 are the
                            ' same in all six exercises.
                            p_operaz(80, 200, 40, 40, 12, 6, val_p, indic_X_p, indic_Y_p, indic_X_S, indic_X_I, indic_Y_I, 20, sfondo)
                            att_niente()
                        End If
                    ' For any later sotto_es this step only calls att_niente.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim stato_fine As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim spieg_operaz As Object = "Perform 28 ÷ 3, writing first the quotient and then the remainder."
                            ' Unlike step 1, which passes an empty string, this step takes
                            ' spieg_punto from prep_testo.spieg_operaz.
                            Dim spieg_punto As Object = prep_testo.spieg_operaz
                            p_cons8(spieg_operaz, 110, 14, 12, 2, True, spieg_punto, 1)
                            Dim spieg_operaz7 As Object = "Bring down the 6 next to the remainder."
                            Dim spieg_operaz9 As Object = "Now you must place the decimal separator in the answer because you have brought down a decimal digit. Then continue the division as usual."
                            Dim spieg_operaz10 As Object = "Bring down the 6 next to the remainder."
                            ' Traced: 28 ÷ 3 puts 9 at (9,2) with remainder 1 at (3,3); bringing
                            ' down the 6 gives 16 on row 3, so 5 goes to (10,2) with remainder 1;
                            ' bringing down the 4 gives 14 on row 4, so 4 goes to (11,2), and the
                            ' final remainder 2 lands at (5,5). The "." shares (9,2) with the 9,
                            ' so the quotient reads 9.54 with remainder 0.02.
                            Dim val_p As Object = New String() {"9", "1", "6", ".", "5", "1", "4", "4", "2"}
                            Dim indic_X_p As Object = New Integer() {9, 3, 4, 9, 10, 4, 5, 11, 5}
                            Dim indic_Y_p As Object = New Integer() {2, 3, 3, 2, 2, 4, 4, 2, 5}
                            Dim indic_X_S As Object = New Integer(0) {}
                            ' The argument position that took an integer array in p_operaz now
                            ' carries two message strings, alongside the integer array {2, 3} in
                            ' indic_Y_I.
                            Dim indic_X_I As Object = New Object() {spieg_operaz7, spieg_operaz9}
                            Dim indic_Y_I As Object = New Integer() {2, 3}
                            Dim sfondo As Object = 0
                            ' att_operaz_virgola receives the same 12, 6 pair that step 1 passed
                            ' to p_operaz.
                            att_operaz_virgola(val_p, indic_X_p, indic_Y_p, indic_X_S, indic_X_I, indic_Y_I, 12, 6, sfondo)
                        End If
                    Case Is > 1
                        ' Later sub-steps call att_operaz_virgola with nine zeros, the same
                        ' argument count as the full call above.
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2, 862.5 ÷ 7, lays out the problem and passes the worked answer in one pass under
    ''' ActiveStep 1, where exercise 1 uses two steps; exercises 3 to 6 follow this same one-step
    ''' pattern.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim stato_fine As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim spieg_operaz As Object = "Perform this division with a decimal dividend."
                            Dim spieg_punto As Object = ""
                            p_cons8(spieg_operaz, 110, 14, 12, 2, True, spieg_punto, 1)
                            ' Here the point rides on the third dividend digit, "2.", so it sits
                            ' in column 4.
                            Dim val_p As Object = New String() {"8", "6", "2.", "5", ":", "7", "="}
                            Dim indic_X_p As Object = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim indic_Y_p As Object = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            Dim indic_X_S As Object = New Integer() {2}
                            Dim indic_X_I As Object = New Integer() {4}
                            Dim indic_Y_I As Object = New Integer() {2}
                            Dim sfondo As Object = 0
                            p_operaz(80, 200, 40, 40, 13, 7, val_p, indic_X_p, indic_Y_p, indic_X_S, indic_X_I, indic_Y_I, 20, sfondo)
                            Dim spieg_operaz11 As Object = "Bring down the 6 next to the remainder."
                            ' Traced: 8 ÷ 7 gives 1 at (9,2), remainder 1 at (2,3); 16 on row 3
                            ' gives 2 at (10,2), remainder 2; 22 on row 4 gives 3 at (11,2),
                            ' remainder 1; 15 on row 5 gives 2 at (12,2), with remainder 1 at
                            ' (5,6). The "." shares (11,2) with the 3, so the answer reads 123.2
                            ' with remainder 0.1.
                            Dim val_p1 As Object = New String() {"1", "1", "6", "2", "2", "2", "3", "1", "5", ".", "2", "1"}
                            Dim indic_X_p1 As Object = New Integer() {9, 2, 3, 10, 3, 4, 11, 4, 5, 11, 12, 5}
                            Dim indic_Y_p1 As Object = New Integer() {2, 3, 3, 2, 4, 4, 2, 5, 5, 2, 2, 6}
                            ' New Integer(0) {} is a one-element array holding 0, not an empty
                            ' array.
                            Dim indic_X_S1 As Object = New Integer(0) {}
                            Dim indic_X_I1 As Object = New Object() {spieg_operaz11}
                            Dim indic_Y_I1 As Object = New Integer(0) {}
                            ' The 13, 7 pair matches the one passed to p_operaz above.
                            att_operaz_virgola(val_p1, indic_X_p1, indic_Y_p1, indic_X_S1, indic_X_I1, indic_Y_I1, 13, 7, sfondo)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 3, 135.4 ÷ 4, has the same one-step structure as exercise 2.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim stato_fine As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim spieg_operaz As Object = "Perform this division with a decimal dividend."
                            Dim spieg_punto As Object = ""
                            p_cons8(spieg_operaz, 110, 14, 12, 2, True, spieg_punto, 1)
                            Dim val_p As Object = New String() {"1", "3", "5.", "4", ":", "4", "="}
                            Dim indic_X_p As Object = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim indic_Y_p As Object = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            Dim indic_X_S As Object = New Integer() {2}
                            Dim indic_X_I As Object = New Integer() {4}
                            Dim indic_Y_I As Object = New Integer() {2}
                            Dim sfondo As Object = 0
                            p_operaz(80, 200, 40, 40, 12, 7, val_p, indic_X_p, indic_Y_p, indic_X_S, indic_X_I, indic_Y_I, 20, sfondo)
                            Dim spieg_operaz11 As Object = "Bring down the 6 next to the remainder."
                            ' Traced: 13 ÷ 4 gives 3 at (9,2), remainder 1; 15 on row 3 gives 3 at
                            ' (10,2), remainder 3; 34 on row 4 gives 8 at (11,2), with remainder 2
                            ' at (5,5). The "." at (10,2) follows the second 3, so the answer
                            ' reads 33.8 with remainder 0.2.
                            Dim val_p1 As Object = New String() {"3", "1", "5", "3", "3", "4", ".", "8", "2"}
                            Dim indic_X_p1 As Object = New Integer() {9, 3, 4, 10, 4, 5, 10, 11, 5}
                            Dim indic_Y_p1 As Object = New Integer() {2, 3, 3, 2, 4, 4, 2, 2, 5}
                            Dim indic_X_S1 As Object = New Integer(0) {}
                            Dim indic_X_I1 As Object = New Object() {spieg_operaz11}
                            Dim indic_Y_I1 As Object = New Integer(0) {}
                            att_operaz_virgola(val_p1, indic_X_p1, indic_Y_p1, indic_X_S1, indic_X_I1, indic_Y_I1, 12, 6, sfondo)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 4, 2.345 ÷ 4, whose first division step yields a zero before the point.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim stato_fine As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim spieg_operaz As Object = "Perform this division with a decimal dividend."
                            Dim spieg_punto As Object = ""
                            p_cons8(spieg_operaz, 110, 14, 12, 2, True, spieg_punto, 1)
                            Dim val_p As Object = New String() {"2.", "3", "4", "5", ":", "4", "="}
                            Dim indic_X_p As Object = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim indic_Y_p As Object = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            Dim indic_X_S As Object = New Integer() {2}
                            Dim indic_X_I As Object = New Integer() {4}
                            Dim indic_Y_I As Object = New Integer() {2}
                            Dim sfondo As Object = 0
                            p_operaz(80, 200, 40, 40, 13, 7, val_p, indic_X_p, indic_Y_p, indic_X_S, indic_X_I, indic_Y_I, 20, sfondo)
                            Dim spieg_operaz11 As Object = "Bring down the 6 next to the remainder."
                            ' Traced: 2 ÷ 4 gives 0 at (9,2), remainder 2 at (2,3); 23 gives 5 at
                            ' (10,2), remainder 3; 34 gives 8 at (11,2), remainder 2; 25 gives 6
                            ' at (12,2), with remainder 1 at (5,6). The "." shares (9,2) with the
                            ' 0, so the answer reads 0.586 with remainder 0.001.
                            Dim val_p1 As Object = New String() {"0", "2", "3", ".", "5", "3", "4", "8", "2", "5", "6", "1"}
                            ' Exercises 4, 5 and 6 use these exact X and Y arrays, since each
                            ' answer has four quotient digits with the point after the first.
                            Dim indic_X_p1 As Object = New Integer() {9, 2, 3, 9, 10, 3, 4, 11, 4, 5, 12, 5}
                            Dim indic_Y_p1 As Object = New Integer() {2, 3, 3, 2, 2, 4, 4, 2, 5, 5, 2, 6}
                            Dim indic_X_S1 As Object = New Integer(0) {}
                            Dim indic_X_I1 As Object = New Object() {spieg_operaz11}
                            Dim indic_Y_I1 As Object = New Integer(0) {}
                            att_operaz_virgola(val_p1, indic_X_p1, indic_Y_p1, indic_X_S1, indic_X_I1, indic_Y_I1, 13, 7, sfondo)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 5, 3.243 ÷ 5, is laid out on the same cells as exercise 4.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim stato_fine As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim spieg_operaz As Object = "Perform this division with a decimal dividend."
                            Dim spieg_punto As Object = ""
                            p_cons8(spieg_operaz, 110, 14, 12, 2, True, spieg_punto, 1)
                            Dim val_p As Object = New String() {"3.", "2", "4", "3", ":", "5", "="}
                            Dim indic_X_p As Object = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim indic_Y_p As Object = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            Dim indic_X_S As Object = New Integer() {2}
                            Dim indic_X_I As Object = New Integer() {4}
                            Dim indic_Y_I As Object = New Integer() {2}
                            Dim sfondo As Object = 0
                            p_operaz(80, 200, 40, 40, 13, 7, val_p, indic_X_p, indic_Y_p, indic_X_S, indic_X_I, indic_Y_I, 20, sfondo)
                            Dim spieg_operaz11 As Object = "Bring down the 6 next to the remainder."
                            ' Traced: 3 ÷ 5 gives 0, remainder 3; 32 gives 6, remainder 2; 24
                            ' gives 4, remainder 4; 43 gives 8, remainder 3, so the quotient reads
                            ' 0.648 and the remainder 0.003.
                            Dim val_p1 As Object = New String() {"0", "3", "2", ".", "6", "2", "4", "4", "4", "3", "8", "3"}
                            Dim indic_X_p1 As Object = New Integer() {9, 2, 3, 9, 10, 3, 4, 11, 4, 5, 12, 5}
                            Dim indic_Y_p1 As Object = New Integer() {2, 3, 3, 2, 2, 4, 4, 2, 5, 5, 2, 6}
                            Dim indic_X_S1 As Object = New Integer(0) {}
                            Dim indic_X_I1 As Object = New Object() {spieg_operaz11}
                            Dim indic_Y_I1 As Object = New Integer(0) {}
                            att_operaz_virgola(val_p1, indic_X_p1, indic_Y_p1, indic_X_S1, indic_X_I1, indic_Y_I1, 13, 7, sfondo)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 6, 1.345 ÷ 6, is laid out on the same cells as exercises 4 and 5.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Dim stato_fine As Object = memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim spieg_operaz As Object = "Perform this division with a decimal dividend."
                            Dim spieg_punto As Object = ""
                            p_cons8(spieg_operaz, 110, 14, 12, 2, True, spieg_punto, 1)
                            Dim val_p As Object = New String() {"1.", "3", "4", "5", ":", "6", "="}
                            Dim indic_X_p As Object = New Integer() {2, 3, 4, 5, 6, 7, 8}
                            Dim indic_Y_p As Object = New Integer() {2, 2, 2, 2, 2, 2, 2}
                            Dim indic_X_S As Object = New Integer() {2}
                            Dim indic_X_I As Object = New Integer() {4}
                            Dim indic_Y_I As Object = New Integer() {2}
                            Dim sfondo As Object = 0
                            p_operaz(80, 200, 40, 40, 13, 7, val_p, indic_X_p, indic_Y_p, indic_X_S, indic_X_I, indic_Y_I, 20, sfondo)
                            Dim spieg_operaz11 As Object = "Bring down the 6 next to the remainder."
                            ' Traced: 1 ÷ 6 gives 0, remainder 1; 13 gives 2, remainder 1; 14
                            ' gives 2, remainder 2; 25 gives 4, remainder 1, so the answer reads
                            ' 0.224 with remainder 0.001.
                            Dim val_p1 As Object = New String() {"0", "1", "3", ".", "2", "1", "4", "2", "2", "5", "4", "1"}
                            Dim indic_X_p1 As Object = New Integer() {9, 2, 3, 9, 10, 3, 4, 11, 4, 5, 12, 5}
                            Dim indic_Y_p1 As Object = New Integer() {2, 3, 3, 2, 2, 4, 4, 2, 5, 5, 2, 6}
                            Dim indic_X_S1 As Object = New Integer(0) {}
                            Dim indic_X_I1 As Object = New Object() {spieg_operaz11}
                            Dim indic_Y_I1 As Object = New Integer(0) {}
                            att_operaz_virgola(val_p1, indic_X_p1, indic_Y_p1, indic_X_S1, indic_X_I1, indic_Y_I1, 13, 7, sfondo)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 7 to 14 have no body, so dispatching to them does nothing; prep_int sets their
    ''' eserc entries to 0.
    ''' </summary>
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
    Private Sub esercizio13()
    End Sub
    Private Sub esercizio14()
    End Sub
    ''' <summary>
    ''' When MainForm.rit is hidden, this calls p_schermo; when it is visible, it zeroes
    ''' n_intervento and calls scarica_tutto, and ritorno then dispatches on whatever esercx
    ''' currently holds.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' The eserc values match the number of ActiveStep cases each routine handles: 2 for exercise
    ''' 1, 1 for exercises 2 to 6, and 0 for the empty 7 to 14. All position counters are set to 1
    ''' and NumberOfItems to 0 before prep_intervento runs.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 2
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0

        ult_eserc = 6 'specificare il numero dell'ultimo esercizio
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' conta_es shows how many exercises remain after the current one; for example, esercx 2 with
    ''' ult_eserc 6 shows 4. An esercx outside 1 to 14 matches no case, so the label still updates
    ''' but no exercise runs.
    ''' </summary>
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
            Case 13
                esercizio13()
            Case 14
                esercizio14()
        End Select
    End Sub
End Module
