''' <summary>
''' Drives a five-exercise lesson on dividing by a decimal divisor. prep_int seeds the shared
''' exercise table and position counters, and ritorno updates the remaining-exercise counter and
''' dispatches on esercx to the matching esercizio routine. Each routine branches on the shared
''' ActiveStep and sotto_es values. On the first sub-step it reads a status from memorizza and, only
''' when that status is "inizio", writes the instruction panel, lays out the original division with
''' p_operaz and activates input through attiva. inizio either prepares the screen or, when
''' MainForm.rit is visible, clears n_intervento, calls scarica_tutto and re-enters ritorno.
''' </summary>
Module Lesson54

    ''' <summary>
    ''' The only exercise with two steps. ActiveStep 1 shows the original division 76.35 : 1.2 and
    ''' activates nothing, and ActiveStep 2 asks for the rewritten 763.5 : 12, with both numbers
    ''' multiplied by 10, and the long division that follows.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        '....................... Passaggio 0
                        Dim stato = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            '....................... Passaggio 1
                            prep_cons.p_cons8("Divisions with a decimal divisor cannot be solved directly. You must first apply the invariant property of division to remove the decimal point from the divisor. Press 'Continue' before you begin and follow the instructions that will appear on this panel.", 130, 14, 12, 2, True, "", 1)

                            '....................... Passaggio 2
                            p_operaz(20, 160, 40, 40, 13, 10, {"7", "6.", "3", "5", ":", "1.", "2", "="}, {2, 3, 4, 5, 6, 7, 8, 9}, {2, 2, 2, 2, 2, 2, 2, 2}, {2, 3, 4}, {5, 7, 9}, {2, 2, 2}, 20, 0)

                            '....................... Passaggio 3
                            attiva.att_niente()
                        End If
                    ' Later sub-steps of step 1 also activate nothing.
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        '....................... Passaggio 0
                        Dim stato = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            '....................... Passaggio 1
                            prep_cons.p_cons8("If you multiply both the dividend and the divisor by 10, the result of the division does not change. Carry out this operation by rewriting the division with the numbers multiplied by 10.", 110, 14, 12, 2, True, prep_testo.spieg_operaz, 1)

                            '....................... Passaggio 2
                            attiva.att_operaz_virgola({"7", "6", "3", ".", "5", ":", "1", "2", "=", "6", "2", "7", "4", "-", "3", "3", "6", "3", "7", "-", "5", ".", "6", "2", "7", "3", "-"}, {2, 3, 4, 4, 5, 6, 7, 8, 9, 10, 3, 2, 3, 2, 4, 11, 4, 3, 4, 3, 5, 11, 12, 5, 4, 5, 4}, {3, 3, 3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 6, 6, 7, 7, 7, 3, 3, 8, 8, 9, 9}, {12, 18, 25}, New Object() {"Now that there is no longer a decimal point in the divisor, perform the division normally (remember to place the decimal point when you bring down the 5)."}, {9}, 13, 10, 1)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zero for every argument instead of token data and
                        ' do not call p_operaz again.
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' A one-step exercise: 7.34 : 0.3 is laid out, and input for 73.4 : 3 is activated right away,
    ''' because multiplying both numbers by 10 clears the point from the divisor.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        '....................... Passaggio 0
                        Dim stato = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            '....................... Passaggio 1
                            prep_cons.p_cons8("Perform this division with a decimal divisor. First remove the decimal point by multiplying both numbers by 10, then continue as usual.", 110, 14, 12, 2, True, "", 1)

                            '....................... Passaggio 2
                            p_operaz(20, 160, 40, 40, 11, 7, {"7.", "3", "4", ":", "0.", "3", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {5}, {2}, 20, 0)

                            '....................... Passaggio 3
                            attiva.att_operaz_virgola({"7", "3", ".", "4", ":", "3", "=", "2", "1", "3", "4", "1", "4", ".", "4", "2"}, {2, 3, 3, 4, 5, 6, 7, 8, 2, 3, 9, 3, 4, 9, 10, 4}, {3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 3, 5, 5, 3, 3, 6}, {0}, New Object() {"Abbassa il 6 vicino al resto."}, {0}, 11, 7, 0)

                        End If
                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' The divisor 0.15 has two decimals, so the factor is 100. This turns 3.25 : 0.15 into 325 :
    ''' 15, so the dividend loses its point too and no "." token appears in the rewritten division.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        '....................... Passaggio 0
                        Dim stato = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            '....................... Passaggio 1
                            prep_cons.p_cons8("Perform this division with a decimal divisor. Be careful: this time, to remove the decimal point from the divisor, you must multiply both numbers by 100.", 110, 14, 12, 2, True, "", 1)

                            '....................... Passaggio 2
                            p_operaz(20, 160, 40, 40, 11, 8, {"3.", "2", "5", ":", "0.", "1", "5", "="}, {2, 3, 4, 5, 6, 7, 8, 9}, {2, 2, 2, 2, 2, 2, 2, 2}, {2, 3}, {5, 7}, {2, 2}, 20, 0)

                            '....................... Passaggio 3
                            attiva.att_operaz_virgola({"3", "2", "5", ":", "1", "5", "=", "2", "0", "3", "2", "-", "5", "1", "5", "1", "0", "1"}, {2, 3, 4, 5, 6, 7, 8, 9, 3, 2, 3, 2, 4, 10, 4, 3, 4, 3}, {3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 6, 6, 7, 7}, {10, 16}, New Object() {"Abbassa il 6 vicino al resto."}, {0}, 11, 8, 1)

                        End If
                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Multiplying 8.27 : 2.5 by 10 gives 82.7 : 25. The dividend keeps one decimal, so a "." token
    ''' stays in the rewritten division.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        '....................... Passaggio 0
                        Dim stato = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            '....................... Passaggio 1
                            prep_cons.p_cons8("Perform this division with a decimal divisor.", 110, 14, 12, 2, True, "", 1)

                            '....................... Passaggio 2
                            p_operaz(20, 160, 40, 40, 11, 8, {"8.", "2", "7", ":", "2.", "5", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2, 3}, {5, 7}, {2, 2}, 20, 0)

                            '....................... Passaggio 3
                            attiva.att_operaz_virgola({"8", "2", ".", "7", ":", "2", "5", "=", "3", "5", "7", "7", "-", "7", ".", "3", "5", "7", "2", "-"}, {2, 3, 3, 4, 5, 6, 7, 8, 9, 3, 2, 3, 2, 4, 9, 10, 4, 3, 4, 3}, {3, 3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 3, 6, 6, 7, 7}, {11, 18}, New Object() {"Abbassa il 6 vicino al resto."}, {0}, 11, 8, 1)

                        End If
                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' The divisor 0.22 needs a factor of 100, so 8.27 : 0.22 becomes 827 : 22 and neither number
    ''' keeps a point.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        '....................... Passaggio 0
                        Dim stato = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            '....................... Passaggio 1
                            prep_cons.p_cons8("Perform this division with a decimal divisor.", 110, 14, 12, 2, True, "", 1)

                            '....................... Passaggio 2
                            p_operaz(20, 160, 40, 40, 11, 8, {"8.", "2", "7", ":", "0.", "2", "2", "="}, {2, 3, 4, 5, 6, 7, 8, 9}, {2, 2, 2, 2, 2, 2, 2, 2}, {2, 2}, {5, 7}, {2, 3}, 20, 0)

                            '....................... Passaggio 3
                            attiva.att_operaz_virgola({"8", "2", "7", ":", "2", "2", "=", "3", "6", "6", "6", "1", "7", "7", "4", "5", "1", "3", "1", "-"}, {2, 3, 4, 5, 6, 7, 8, 9, 3, 2, 3, 2, 4, 10, 4, 3, 2, 4, 3, 2}, {3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 6, 6, 6, 7, 7, 7}, {10, 17}, New Object() {"Abbassa il 6 vicino al resto."}, {0}, 11, 8, 1)

                        End If
                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Exercises 6 to 14 have no body. prep_int gives them 0 in eserc and sets ult_eserc to 5.
    ''' </summary>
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

    Private Sub esercizio13()

    End Sub

    Private Sub esercizio14()

    End Sub

    Public Sub inizio()
        ' A visible MainForm.rit selects re-entry into the current exercise instead of preparing
        ' the screen.
        Select Case MainForm.rit.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                ' n_intervento is cleared before scarica_tutto runs and the current exercise is
                ' dispatched again.
                n_intervento = 0

                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Seeds the shared state before ScreenPreparer.prep_intervento runs. eserc(1) = 2 matches
    ''' esercizio01 being the only routine with an ActiveStep 2 branch, exercises 2 to 5 get 1, and
    ''' 6 to 14 get 0. The position starts at exercise 1, step 1, with both sub-step counters at 1
    ''' and NumberOfItems at 0.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 2
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0

        ult_eserc = 5
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0

        ScreenPreparer.prep_intervento()
    End Sub

    ''' <summary>
    ''' Gives callers outside the module a way into the private ritorno, since a Sub in a Module
    ''' with no access modifier is Public.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one. With ult_eserc 5 and esercx 1 the
        ' label reads 4, and on exercise 5 it reads 0.
        MainForm.conta_es.text = ult_eserc - esercx
        '.................................
        Select Case esercx
            ' A value of esercx outside 1 to 14 matches no case, so only the counter above is
            ' updated.
            Case 1
                Call esercizio01()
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
