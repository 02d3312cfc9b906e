''' <summary>
''' Runs a lesson of exercises on addition and subtraction as inverse operations, mostly drawn as a
''' diamond of four cards on MainForm. prep_int sets the per-exercise counts in eserc and the last
''' exercise number ult_eserc, and resets esercx, ActiveStep and the sub-step counters before
''' handing off to prep_intervento. inizio (when MainForm.rit is visible) and ritorno_int both reach
''' ritorno, which shows how many exercises remain and dispatches on esercx to the matching
''' esercizio routine. Each routine branches on the shared ActiveStep and sotto_es: with sotto_es 1
''' it builds its cards once memorizza returns "inizio" and registers the expected answers with
''' att_scrivi_tab_t_3 or att_operaz_2, and with larger sotto_es it calls those same routines with
''' zeros. Card texts are chosen per step with Choose, so ActiveStep must be 1 to 3 wherever it is
''' used.
''' </summary>
Module Lesson22
    ''' <summary>
    ''' vera is just True, so Case Not vera matches a hidden MainForm.rit and calls p_schermo, while
    ''' a visible one resets n_intervento to 0, calls scarica_tutto and re-enters the current
    ''' exercise through ritorno.
    ''' </summary>
    Sub inizio()
        Const vera As Boolean = True
        Select Case MainForm.rit.Visible
            Case Not vera
                p_schermo()
            Case vera
                n_intervento = 0
                Call scarica_tutto()
                Call ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' esercx, ActiveStep and sotto_es are the values ritorno and the esercizio routines branch on,
    ''' so all of them are set before prep_intervento runs.
    ''' </summary>
    Sub prep_int()
        ' For exercises 1 to 4 these counts equal the number of ActiveStep cases the matching
        ' esercizio routine handles (3, 2, 3, 3); exercises 6 to 12 get 0.
        eserc(1) = 3
        eserc(2) = 2
        eserc(3) = 3
        eserc(4) = 3
        eserc(5) = 1
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' With ult_eserc 5 and esercx 1, ritorno first shows 4 in conta_es.
        ult_eserc = 5
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        Call prep_intervento()
    End Sub
    ''' <summary>
    ''' Gives callers outside the module a way into the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        Call ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows the number of exercises left after the current one, converted implicitly to text:
        ' ult_eserc 5 with esercx 3 shows 2, and the last exercise shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' A value of esercx outside 1 to 12 matches no case, so nothing is drawn.
        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()
            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                Call esercizio11()
            Case 12
                Call esercizio12()
        End Select
    End Sub
    ''' <summary>
    ''' Card 1 (cyan, left) holds the start number and card 2 (top) the addend; the pupil must write
    ''' their sum on the right card and the addend again on the bottom card, e.g. 24 + 8 = 32 and 8
    ''' for ActiveStep 2.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with two different flag positions; the cards are
                        ' built only when the first result equals "inizio", so any other result
                        ' leaves the screen as it is.
                        Dim s As Object = memorizza(, , , , , , , , , , , True)
                        Dim s2 As Object = memorizza(, , , , , , , , , , , , , True)
                        If s = "inizio" Then
                            scarica_es()
                            Dim sopra As Object = Nothing
                            If ActiveStep = 1 Then sopra = "In this diagram two operations are performed, an addition and a subtraction, to reach the same starting number. Beginning from the blue card and following the arrows, complete the yellow cards."
                            If ActiveStep = 2 Then sopra = "From this diagram we can observe that by adding and then subtracting the same number, we return to the starting number. For this reason we say that subtraction is the INVERSE OPERATION of addition. Complete the empty cards."
                            If ActiveStep = 3 Then sopra = "Complete these two inverse operations."
                            p_cons8(sopra, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)
                            ' Each array holds one entry, so p_im3_6 receives a single set of
                            ' values; exercises 1 to 4 pass identical ones.
                            Dim col() As Integer = {
                                                    0
                                                    }
                            Dim r_col() As Integer = {
                                                    90
                                                    }
                            Dim posy() As Integer = {
                                                    410
                                                    }
                            Dim scale() As Double = {
                                                    1.4
                                                    }
                            Dim freccia() As Integer = {
                                                    421
                                                    }
                            p_im3_6(r_col, posy, freccia, scale, col, {True})
                            Dim r() As Integer = {50}
                            Dim altez() As Integer = {34}
                            ' The positions form a diamond: x 80/242/400/242 with y
                            ' 280/195/280/375 put card 1 left, card 2 top, card 3 right and card 4
                            ' bottom; Choose picks the start and addend for the current step.
                            p_t8(altez, r, {Choose(ActiveStep, "5", "24", "15"), Choose(ActiveStep, "4", "8", "14"), "", ""}, {80, 242, 400, 242}, {280, 195, 280, 375},
                           {color.cyan, color.yellow, color.yellow, color.yellow}, {color.black},
                           {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 6
                                t8_t(LoopIndex).BringToFront()
                            Next
                            ' Centring covers only the four cards made by this p_t8 call.
                            For LoopIndex = 1 To 4
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next
                            ' Expected answers for cards 3 and 4 are start plus addend, then the
                            ' addend: step 1 gives 5 + 4 = 9 and 4, step 3 gives 15 + 14 = 29 and
                            ' 14.
                            att_scrivi_tab_t_3({Choose(ActiveStep, "9", "32", "29"), Choose(ActiveStep, "4", "8", "14")}, {3, 4}, t8_t, True)
                        End If
                    Case Is > 1
                        ' For sotto_es above 1 the same routine is called with zeros instead of
                        ' answer arrays and a card list.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Step 1 fills the diagram with 238 and 125 and asks for their sum on a column grid; step 2
    ''' asks for the diagram cards themselves.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim s As Object = memorizza(, , , , , , , , , , , True)
                        Dim s2 As Object = memorizza(, , , , , , , , , , , , , True)
                        If s = "inizio" Then
                            Dim sopra As Object = "Perform on the grid the operation needed to complete the cards in the diagram, and then press 'Enter'."
                            p_cons8(sopra, 130, 14, 12, 1, True, spieg_operaz, 1)
                            Dim col() As Integer = {
                                                    0
                                                    }
                            Dim r_col() As Integer = {
                                                    90
                                                    }
                            Dim posy() As Integer = {
                                                    410
                                                    }
                            Dim scale() As Double = {
                                                    1.4
                                                    }
                            Dim freccia() As Integer = {
                                                    421
                                                    }
                            p_im3_6(r_col, posy, freccia, scale, col, {True})
                            Dim r() As Integer = {50}
                            Dim altez() As Integer = {34}
                            p_t8(altez, r, {"238", "125", "", ""}, {80, 242, 400, 242}, {280, 195, 280, 375},
                           {color.cyan, color.yellow, color.yellow, color.yellow}, {color.black},
                           {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 6
                                t8_t(LoopIndex).BringToFront()
                            Next
                            For LoopIndex = 1 To 4
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next
                            ' t1 gives the columns and t2 the rows, so row 2 holds 2 3 8 + in
                            ' columns 2 to 5 and row 3 holds 1 2 5 =, which is 238 written over
                            ' 125 for column addition.
                            Dim t() As String = {"2", "3", "8", "+", "1", "2", "5", "="}
                            Dim t1() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                            Dim t2() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                            Dim t3() As Integer = {2}
                            Dim t4() As Integer = {4}
                            Dim t5() As Integer = {5}
                            Dim tipo As Integer = 1
                            Dim dim_font As Integer = 18
                            Dim lato1 As Integer = 6 : Dim lato2 As Integer = 5
                            ' lato1 and lato2 go to both p_operaz and att_operaz_2, so the grid
                            ' drawn and the grid checked get the same values.
                            p_operaz(300, 410, 30, 30, lato1, lato2, t, t1, t2, t3, t4, t5, dim_font, tipo)
                            Dim act As String = "Write the result"
                            ' Expected result digits for row 4, units first: column 4 gets 3 (8 +
                            ' 5 = 13, carry 1), column 3 gets 6 (3 + 2 + 1) and column 2 gets 3 (2
                            ' + 1), giving 363.
                            t = {"3", "6", "3"}
                            t1 = {4, 3, 2}
                            t2 = {4, 4, 4}
                            Dim t9(0) As Integer : Dim t10() As Object = {act} : Dim t11(0) As Integer
                            att_operaz_2(t, t1, t2, t9, t10, t11, lato1, lato2, tipo)
                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            ' Step 2 creates no cards and checks cards 3 and 4 of t8_t, so it relies on the
            ' diagram built in step 1; neither step calls scarica_es.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim s As Object = memorizza(, , , , , , , , , , , True)
                        Dim s2 As Object = memorizza(, , , , , , , , , , , , , True)
                        If s = "inizio" Then
                            Dim sopra As Object = "Now complete the diagram."
                            p_cons8(sopra, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                            ' The right card must hold 238 + 125 = 363, the sum found on the grid,
                            ' and the bottom card the addend 125.
                            att_scrivi_tab_t_3({"363", "125"}, {3, 4}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Here the operations are given in green cards and the pupil fills the diagram from them, the
    ''' reverse of exercise 1.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ActiveStep
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        Dim s As Object = memorizza(, , , , , , , , , , , True)
                        Dim s2 As Object = memorizza(, , , , , , , , , , , , , True)
                        If s = "inizio" Then
                            scarica_es()
                            Dim act As String = ""
                            If ActiveStep = 1 Then act = "Observe the two INVERSE operations written in the green cards and complete the graph that represents them."
                            If ActiveStep = 2 Then act = "Represent with the graph the operations shown in the green cards."
                            If ActiveStep = 3 Then act = "Represent with the graph the operations shown in the green cards."
                            p_cons8(act, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                            Dim col() As Integer = {
                                                    0
                                                    }
                            Dim r_col() As Integer = {
                                                    90
                                                    }
                            Dim posy() As Integer = {
                                                    410
                                                    }
                            Dim scale() As Double = {
                                                    1.4
                                                    }
                            Dim freccia() As Integer = {
                                                    421
                                                    }
                            p_im3_6(r_col, posy, freccia, scale, col, {True})
                            Dim r() As Integer = {50}
                            Dim altez() As Integer = {34}
                            ' Only card 1 gets a number; cards 2 to 4 stay empty for the pupil.
                            p_t8(altez, r, {Choose(ActiveStep, "6", "45", "235"), "", "", ""}, {80, 242, 400, 242}, {280, 195, 280, 375},
                         {color.cyan, color.yellow, color.yellow, color.yellow}, {color.black},
                         {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 4
                                t8_t(LoopIndex).BringToFront()
                            Next
                            For LoopIndex = 1 To 4
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next
                            Dim ops As Object = Nothing
                            If ActiveStep = 1 Then ops = {"6+5=11", "11-5=6"}
                            If ActiveStep = 2 Then ops = {"45+56=101", "101-56=45"}
                            If ActiveStep = 3 Then ops = {"235+372=607", "607-372=235"}
                            ' The two green operation cards are created after the diagram and are
                            ' then addressed as t8_t 5 and 6, so the loops below touch only them.
                            p_t8({40}, {180}, ops, calc_posx(105, 200, 1, 2), calc_posy(450, 38, 1, 2), {color.greenyellow}, {color.black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 5 To 6
                                t8_t(LoopIndex).BringToFront()
                            Next
                            For LoopIndex = 5 To 6
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next
                            Dim a1 As Object = Choose(ActiveStep, "5", "56", "372")
                            Dim a2 As Object = Choose(ActiveStep, "11", "101", "607")
                            Dim a3 As Object = Choose(ActiveStep, "5", "56", "372")
                            ' Cards 2, 3 and 4 expect the addend, the sum and the addend again,
                            ' read from the green cards: step 2 gives 56, 101 and 56 from 45 + 56
                            ' = 101.
                            att_scrivi_tab_t_3({a1, a2, a3}, {2, 3, 4}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' The diagram comes fully filled and the pupil writes the addition and the subtraction it
    ''' shows.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ActiveStep
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        Dim s As Object = memorizza(, , , , , , , , , , , True)
                        Dim s2 As Object = memorizza(, , , , , , , , , , , , , True)
                        If s = "inizio" Then
                            scarica_es()
                            Dim act As Object = Nothing
                            If ActiveStep = 1 Then act = "Observe the graph and write in the yellow cards the two inverse operations."
                            If ActiveStep = 2 Then act = "Write the two operations represented by the graph."
                            If ActiveStep = 3 Then act = "Write the two operations represented by the graph."
                            p_cons8(act, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                            Dim col() As Integer = {
                                                    0
                                                    }
                            Dim r_col() As Integer = {
                                                    90
                                                    }
                            Dim posy() As Integer = {
                                                    410
                                                    }
                            Dim scale() As Double = {
                                                    1.4
                                                    }
                            Dim freccia() As Integer = {
                                                    421
                                                    }
                            p_im3_6(r_col, posy, freccia, scale, col, {True})
                            Dim r() As Integer = {50}
                            Dim altez() As Integer = {34}
                            ' All four cards are filled, with the bottom card repeating the top
                            ' one, e.g. 24, 145, 169, 145 for step 1.
                            p_t8(altez, r, {Choose(ActiveStep, "24", "135", "108"), Choose(ActiveStep, "145", "123", "100"), Choose(ActiveStep, "169", "258", "208"), Choose(ActiveStep, "145", "123", "100")}, {80, 242, 400, 242}, {280, 195, 280, 375},
                         {color.cyan, color.yellow, color.yellow, color.yellow}, {color.black},
                         {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 6
                                t8_t(LoopIndex).BringToFront()
                            Next
                            For LoopIndex = 1 To 4
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next
                            ' Two empty yellow cards, addressed afterwards as t8_t 5 and 6, take
                            ' the written operations, in size 18 against 14 on the diagram.
                            p_t8({40}, {180}, {"", ""}, calc_posx(105, 200, 1, 2), calc_posy(450, 38, 1, 2), {color.yellow}, {color.black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 5 To 6
                                t8_t(LoopIndex).BringToFront()
                            Next
                            For LoopIndex = 5 To 6
                                t8_t(LoopIndex).TextAlign = HorizontalAlignment.Center
                            Next
                            ' Expected texts are whole equations without spaces: the addition
                            ' around the diamond, then the subtraction back, e.g. 24+145=169 and
                            ' 169-145=24 for step 1.
                            Dim a1 As Object = Choose(ActiveStep, "24+145=169", "135+123=258", "108+100=208")
                            Dim a2 As Object = Choose(ActiveStep, "169-145=24", "258-123=135", "208-100=108")
                            att_scrivi_tab_t_3({a1, a2}, {5, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' A two-column table of eight additions and their inverse subtractions; the cards built and
    ''' the answers expected are the same for every ActiveStep.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ActiveStep
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        Dim s As Object = memorizza(, , , , , , , , , , , True)
                        Dim s2 As Object = memorizza(, , , , , , , , , , , , , True)
                        If s = "inizio" Then
                            Dim sopra As Object = "Write in the cards of the right column the inverse operations of those you see in the left cards, without the help of the graph. Look at the example."
                            p_cons8(sopra, 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                            Dim col1() As Color = {color.black}
                            Dim fo1 As New Font("Arial", 14 * FontScale, FontStyle.Bold)
                            Dim fonts() As Font = {fo1}
                            Dim larg() As Integer = {200}
                            Dim altez() As Integer = {30}
                            ' The last arguments 8 and 2 of calc_posx and calc_posy match the 16
                            ' texts placed in t.
                            Dim px As Object = calc_posx(45, 220, 8, 2)
                            Dim py As Object = calc_posy(120, 50, 8, 2)
                            Dim col() As Color = {color.yellow}
                            Dim vuota As String = "" : Dim t1 As String = "8+4=12" : Dim t2 As String = "12-4=8" : Dim t3 As String = "24+12=36" : Dim t4 As String = "36-12=24" : Dim t5 As String = "123+105=228" : Dim t6 As String = "228-105=123" : Dim t7 As String = "369+258=627" : Dim t8 As String = "627-258=369" : Dim t9 As String = "456+345=801" : Dim t10 As String = "801-345=456" : Dim t11 As String = "1200+1400=2600" : Dim t12 As String = "2600-1400=1200" : Dim t13 As String = "34.2+21.2=55.4" : Dim t14 As String = "55.4-21.2=34.2" : Dim t15 As String = "3.2+4.3=7.5" : Dim t16 As String = "7.5-4.3=3.2"
                            ' The additions sit at odd positions and the pupil's answers at even
                            ' positions. Position 2 is filled with t2 as the worked example. The
                            ' other even positions hold vuota, the empty text, and are the ones to fill.
                            Dim t() As String = {t1, t2, t3, vuota, t5, vuota, t7, vuota, t9, vuota, t11, vuota, t13, vuota, t15, vuota}
                            p_t(altez, larg, t, px, py, col, col1, fonts)
                            Dim t17 As String = Choose(ActiveStep, "24+145=169", "135+123=258", "108+100=208")
                            Dim t18 As String = Choose(ActiveStep, "169-145=24", "258-123=135", "208-100=108")
                            ' Each even position expects the subtraction that undoes the addition
                            ' beside it, decimals included: 34.2+21.2=55.4 must be answered
                            ' 55.4-21.2=34.2. Answers are checked against Cards, not the t8_t list
                            ' used by exercises 1 to 4.
                            att_scrivi_tab_t_3({t4, t6, t8, t10, t12, t14, t16}, {4, 6, 8, 10, 12, 14, 16}, Cards, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 6 to 12 have empty routines; prep_int gives them a count of 0 and sets ult_eserc
    ''' to 5.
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
End Module
