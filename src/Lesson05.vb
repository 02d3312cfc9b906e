''' <summary>
''' Runs six populated yes/no reading exercises, each a private routine that builds its screen once
''' and then passes the expected answers to att_scrivi_tab_mezzo_t_6. prep_int seeds the shared
''' counters (esercx, ActiveStep, sotto_es and others) and then calls prep_intervento. ritorno reads
''' esercx to choose which routine to call, and shows how many exercises come after the current one.
''' Inside a routine, setup happens only when ActiveStep and sotto_es are both 1 and memorizza
''' returns "inizio"; any higher sotto_es calls the same answer routine with six zeros instead.
''' inizio chooses between p_schermo and a reset-and-redispatch path, depending on whether
''' MainForm.rit is visible.
''' </summary>
Module Lesson05

    ''' <summary>
    ''' The exercise acts only when ActiveStep is 1; any other step falls through both Ifs and the
    ''' call does nothing.
    ''' </summary>
    Private Sub esercizio01()
        If ActiveStep = 1 Then
            ' At sub-step 1 the whole screen is built. Sub-steps above 1 skip building and only
            ' call att_scrivi_tab_mezzo_t_6 with zeros. A sotto_es of 0 or below matches neither
            ' branch.
            If sotto_es = 1 Then
                ' memorizza is called with its first eleven optional arguments omitted and True in
                ' the twelfth place. The setup below runs only when it returns exactly "inizio";
                ' any other return leaves this call with no effect.
                Dim st = memorizza(, , , , , , , , , , , True)
                If st = "inizio" Then
                    Dim frase = "Read the problem and answer the 3 questions with yes/no. After each answer, press 'Enter'."
                    Dim spieg = spieg_scrivi_tab_mezzo_t_6
                    ' The numeric arguments to p_cons8 are the same literals in all six exercises,
                    ' so a layout change here has to be copied into each routine.
                    p_cons8(frase, 80, 14, 12, 1, True, spieg, 3)

                    Dim dg, fn As String
                    ' Among p_rtb's arguments, only dg and fn change between exercises, and both
                    ' end in the exercise number. The four numbers and Color.White stay fixed.
                    dg = "probl_01"
                    fn = "f.i.n.e.01"

                    p_rtb(260, 560, 0, 80, Color.White, dg, fn)

                    ' Each array below holds a single element, describing one title: text
                    ' "Answers", colour LightCyan, and the coordinate pairs 20/100 and 370/230.
                    Dim vy_t, nx_t As Integer()
                    Dim cl_t As Color(), vy_trans, nx_trans As Integer()
                    Dim t_2 As String() = {"Answers"}
                    Dim v_t As Integer = 10 'titolo
                    cl_t = {Color.LightCyan}
                    vy_t = {20}
                    nx_t = {100}
                    vy_trans = {370}
                    nx_trans = {230}
                    prep_la.p_l2_7(vy_t, nx_t, nx_trans, vy_trans, t_2, v_t, cl_t)


                    ' nx_t and vy_t are rebound to new arrays rather than changed in place, so the
                    ' arrays already handed to p_l2_7 keep their values 100 and 20.
                    nx_t = {150}
                    vy_t = {30}
                    ' The 3 passed here matches the three entries in fr3, ris_opz, nr_r, code and
                    ' punti. Change them together when the number of questions changes.
                    Dim nx_trans2 = calc_posx(205, 68, 3, 1)
                    ' calc_posy gets the same 3 and 1 as calc_posx, with 420 and 38 in place of
                    ' 205 and 68; both results go side by side to p_t.
                    Dim vy_trans2 = calc_posy(420, 38, 3, 1)

                    Dim cl_t2 = {Color.Yellow}
                    ' The three texts are identical, trailing spaces included. fr3 is typed
                    ' Object() although it holds only strings.
                    Dim t1 = "Answers      "
                    Dim t2 = "Answers      "
                    Dim t3 = "Answers      "
                    Dim fr3 As Object() = {t1, t2, t3}
                    Dim cl_testo As Color() = {Color.Black}
                    ' The font size scales with FontScale: at 1.0 it is 12 points, and at 1.5 it
                    ' is 18.
                    Dim fo_testo() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}

                    ' p_t gets a three-element text array next to one-element colour, text-colour
                    ' and font arrays.
                    prep_tx.p_t(vy_t, nx_t, fr3, nx_trans2, vy_trans2, cl_t2, cl_testo, fo_testo)


                    ' r1 to r3 are the expected answers in question order. nr_r pairs positions 1,
                    ' 2 and 3 with them, and code holds an empty string for each. punti gives 2
                    ' per question, 6 in all for this exercise.
                    Dim r1 = "no"
                    Dim r2 = "yes"
                    Dim r3 = "no"
                    Dim ris_opz As String() = {r1, r2, r3}
                    Dim nr_r As Integer() = {1, 2, 3}
                    Dim code As String() = {"", "", ""}
                    Dim punti As Integer() = {2, 2, 2}

                    ' Cards comes from shared state unchanged. The final True marks this
                    ' answer-loading call, unlike the later calls that pass six zeros.
                    att_scrivi_tab_mezzo_t_6(ris_opz, nr_r, Cards, code, punti, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Nothing is rebuilt on later sub-steps; the answers for this exercise reach
                ' att_scrivi_tab_mezzo_t_6 only through the sotto_es 1 call above.
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same layout as esercizio01, with its own prompt and the pair probl_02/f.i.n.e.02; in the
    ''' answer data, only ris_opz differs.
    ''' </summary>
    Private Sub esercizio02()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim st = memorizza(, , , , , , , , , , , True)
                If st = "inizio" Then
                    Dim frase = "Read the problem and answer the 3 questions with yes/no. After each answer, press 'Enter'. (This problem is almost the same as the previous one: only the 'and' has changed into an 'or'.)"
                    Dim spieg = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(frase, 80, 14, 12, 1, True, spieg, 3)

                    Dim dg, fn As String
                    dg = "probl_02"
                    fn = "f.i.n.e.02"

                    p_rtb(260, 560, 0, 80, Color.White, dg, fn)

                    Dim vy_t, nx_t As Integer()
                    Dim cl_t As Color(), vy_trans, nx_trans As Integer()
                    Dim t_2 As String() = {"Answers"}
                    Dim v_t As Integer = 10 'titolo
                    cl_t = {Color.LightCyan}
                    vy_t = {20}
                    nx_t = {100}
                    vy_trans = {370}
                    nx_trans = {230}
                    prep_la.p_l2_7(vy_t, nx_t, nx_trans, vy_trans, t_2, v_t, cl_t)


                    nx_t = {150}
                    vy_t = {30}
                    Dim nx_trans2 = calc_posx(205, 68, 3, 1)
                    Dim vy_trans2 = calc_posy(420, 38, 3, 1)

                    Dim cl_t2 = {Color.Yellow}
                    Dim t1 = "Answers      "
                    Dim t2 = "Answers      "
                    Dim t3 = "Answers      "
                    Dim fr3 As Object() = {t1, t2, t3}
                    Dim cl_testo As Color() = {Color.Black}
                    Dim fo_testo() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}

                    prep_tx.p_t(vy_t, nx_t, fr3, nx_trans2, vy_trans2, cl_t2, cl_testo, fo_testo)

                    ' Every answer here is yes, against no, yes, no in esercizio01, so a copy of
                    ' 01 with only dg and fn renamed would register the wrong answers.
                    Dim r1 = "yes"
                    Dim r2 = "yes"
                    Dim r3 = "yes"
                    Dim ris_opz As String() = {r1, r2, r3}
                    Dim nr_r As Integer() = {1, 2, 3}
                    Dim code As String() = {"", "", ""}
                    Dim punti As Integer() = {2, 2, 2}

                    att_scrivi_tab_mezzo_t_6(ris_opz, nr_r, Cards, code, punti, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for exercise 3. Its prompt leaves out the 'Enter' instruction found in 01, 02,
    ''' 04 and 06, and its expected answers are no, no, yes.
    ''' </summary>
    Private Sub esercizio03()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim st = memorizza(, , , , , , , , , , , True)
                If st = "inizio" Then
                    Dim frase = "Read the problem and answer the 3 questions with yes/no."
                    Dim spieg = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(frase, 80, 14, 12, 1, True, spieg, 3)

                    Dim dg, fn As String
                    dg = "probl_03"
                    fn = "f.i.n.e.03"

                    p_rtb(260, 560, 0, 80, Color.White, dg, fn)

                    Dim vy_t, nx_t As Integer()
                    Dim cl_t As Color(), vy_trans, nx_trans As Integer()
                    Dim t_2 As String() = {"Answers"}
                    Dim v_t As Integer = 10 'titolo
                    cl_t = {Color.LightCyan}
                    vy_t = {20}
                    nx_t = {100}
                    vy_trans = {370}
                    nx_trans = {230}
                    prep_la.p_l2_7(vy_t, nx_t, nx_trans, vy_trans, t_2, v_t, cl_t)


                    nx_t = {150}
                    vy_t = {30}
                    Dim nx_trans2 = calc_posx(205, 68, 3, 1)
                    Dim vy_trans2 = calc_posy(420, 38, 3, 1)

                    Dim cl_t2 = {Color.Yellow}
                    Dim t1 = "Answers      "
                    Dim t2 = "Answers      "
                    Dim t3 = "Answers      "
                    Dim fr3 As Object() = {t1, t2, t3}
                    Dim cl_testo As Color() = {Color.Black}
                    Dim fo_testo() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}

                    prep_tx.p_t(vy_t, nx_t, fr3, nx_trans2, vy_trans2, cl_t2, cl_testo, fo_testo)

                    Dim r1 = "no"
                    Dim r2 = "no"
                    Dim r3 = "yes"
                    Dim ris_opz As String() = {r1, r2, r3}
                    Dim nr_r As Integer() = {1, 2, 3}
                    Dim code As String() = {"", "", ""}
                    Dim punti As Integer() = {2, 2, 2}

                    att_scrivi_tab_mezzo_t_6(ris_opz, nr_r, Cards, code, punti, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 4 follows the same pattern with the pair probl_04/f.i.n.e.04; its expected answers
    ''' are yes, yes, no.
    ''' </summary>
    Private Sub esercizio04()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim st = memorizza(, , , , , , , , , , , True)
                If st = "inizio" Then
                    Dim frase = "Read the problem and answer the 3 questions with yes/no. After each answer press 'Enter'. (This problem is almost the same as the previous one: only the 'and' has changed into an 'or'.)"
                    Dim spieg = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(frase, 80, 14, 12, 1, True, spieg, 3)

                    Dim dg, fn As String
                    dg = "probl_04"
                    fn = "f.i.n.e.04"

                    p_rtb(260, 560, 0, 80, Color.White, dg, fn)

                    Dim vy_t, nx_t As Integer()
                    Dim cl_t As Color(), vy_trans, nx_trans As Integer()
                    Dim t_2 As String() = {"Answers"}
                    Dim v_t As Integer = 10 'titolo
                    cl_t = {Color.LightCyan}
                    vy_t = {20}
                    nx_t = {100}
                    vy_trans = {370}
                    nx_trans = {230}
                    prep_la.p_l2_7(vy_t, nx_t, nx_trans, vy_trans, t_2, v_t, cl_t)


                    nx_t = {150}
                    vy_t = {30}
                    Dim nx_trans2 = calc_posx(205, 68, 3, 1)
                    Dim vy_trans2 = calc_posy(420, 38, 3, 1)

                    Dim cl_t2 = {Color.Yellow}
                    Dim t1 = "Answers      "
                    Dim t2 = "Answers      "
                    Dim t3 = "Answers      "
                    Dim fr3 As Object() = {t1, t2, t3}
                    Dim cl_testo As Color() = {Color.Black}
                    Dim fo_testo() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}

                    prep_tx.p_t(vy_t, nx_t, fr3, nx_trans2, vy_trans2, cl_t2, cl_testo, fo_testo)

                    Dim r1 = "yes"
                    Dim r2 = "yes"
                    Dim r3 = "no"
                    Dim ris_opz As String() = {r1, r2, r3}
                    Dim nr_r As Integer() = {1, 2, 3}
                    Dim code As String() = {"", "", ""}
                    Dim punti As Integer() = {2, 2, 2}

                    att_scrivi_tab_mezzo_t_6(ris_opz, nr_r, Cards, code, punti, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 5 uses the same prompt as 03 and the same answers as 01 (no, yes, no); only dg and
    ''' fn set it apart.
    ''' </summary>
    Private Sub esercizio05()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim st = memorizza(, , , , , , , , , , , True)
                If st = "inizio" Then
                    Dim frase = "Read the problem and answer the 3 questions with yes/no."
                    Dim spieg = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(frase, 80, 14, 12, 1, True, spieg, 3)

                    Dim dg, fn As String
                    dg = "probl_05"
                    fn = "f.i.n.e.05"

                    p_rtb(260, 560, 0, 80, Color.White, dg, fn)

                    Dim vy_t, nx_t As Integer()
                    Dim cl_t As Color(), vy_trans, nx_trans As Integer()
                    Dim t_2 As String() = {"Answers"}
                    Dim v_t As Integer = 10 'titolo
                    cl_t = {Color.LightCyan}
                    vy_t = {20}
                    nx_t = {100}
                    vy_trans = {370}
                    nx_trans = {230}
                    prep_la.p_l2_7(vy_t, nx_t, nx_trans, vy_trans, t_2, v_t, cl_t)


                    nx_t = {150}
                    vy_t = {30}
                    Dim nx_trans2 = calc_posx(205, 68, 3, 1)
                    Dim vy_trans2 = calc_posy(420, 38, 3, 1)

                    Dim cl_t2 = {Color.Yellow}
                    Dim t1 = "Answers      "
                    Dim t2 = "Answers      "
                    Dim t3 = "Answers      "
                    Dim fr3 As Object() = {t1, t2, t3}
                    Dim cl_testo As Color() = {Color.Black}
                    Dim fo_testo() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}

                    prep_tx.p_t(vy_t, nx_t, fr3, nx_trans2, vy_trans2, cl_t2, cl_testo, fo_testo)

                    Dim r1 = "no"
                    Dim r2 = "yes"
                    Dim r3 = "no"
                    Dim ris_opz As String() = {r1, r2, r3}
                    Dim nr_r As Integer() = {1, 2, 3}
                    Dim code As String() = {"", "", ""}
                    Dim punti As Integer() = {2, 2, 2}

                    att_scrivi_tab_mezzo_t_6(ris_opz, nr_r, Cards, code, punti, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 6 repeats the prompt and answers of esercizio04 (yes, yes, no); only dg and fn
    ''' differ.
    ''' </summary>
    Private Sub esercizio06()
        If ActiveStep = 1 Then
            If sotto_es = 1 Then
                Dim st = memorizza(, , , , , , , , , , , True)
                If st = "inizio" Then
                    Dim frase = "Read the problem and answer the 3 questions with yes/no. After each answer press 'Enter'. (This problem is almost the same as the previous one: only the 'and' has changed into an 'or'.)"
                    Dim spieg = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(frase, 80, 14, 12, 1, True, spieg, 3)

                    Dim dg, fn As String
                    dg = "probl_06"
                    fn = "f.i.n.e.06"

                    p_rtb(260, 560, 0, 80, Color.White, dg, fn)

                    Dim vy_t, nx_t As Integer()
                    Dim cl_t As Color(), vy_trans, nx_trans As Integer()
                    Dim t_2 As String() = {"Answers"}
                    Dim v_t As Integer = 10 'titolo
                    cl_t = {Color.LightCyan}
                    vy_t = {20}
                    nx_t = {100}
                    vy_trans = {370}
                    nx_trans = {230}
                    prep_la.p_l2_7(vy_t, nx_t, nx_trans, vy_trans, t_2, v_t, cl_t)


                    nx_t = {150}
                    vy_t = {30}
                    Dim nx_trans2 = calc_posx(205, 68, 3, 1)
                    Dim vy_trans2 = calc_posy(420, 38, 3, 1)

                    Dim cl_t2 = {Color.Yellow}
                    Dim t1 = "Answers      "
                    Dim t2 = "Answers      "
                    Dim t3 = "Answers      "
                    Dim fr3 As Object() = {t1, t2, t3}
                    Dim cl_testo As Color() = {Color.Black}
                    Dim fo_testo() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}

                    prep_tx.p_t(vy_t, nx_t, fr3, nx_trans2, vy_trans2, cl_t2, cl_testo, fo_testo)

                    Dim r1 = "yes"
                    Dim r2 = "yes"
                    Dim r3 = "no"
                    Dim ris_opz As String() = {r1, r2, r3}
                    Dim nr_r As Integer() = {1, 2, 3}
                    Dim code As String() = {"", "", ""}
                    Dim punti As Integer() = {2, 2, 2}

                    att_scrivi_tab_mezzo_t_6(ris_opz, nr_r, Cards, code, punti, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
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
    ''' <summary>
    ''' Visible is Boolean, so exactly one branch runs. If rit is hidden, p_schermo runs. If it is
    ''' shown, n_intervento is reset to 0 and scarica_tutto runs before ritorno redispatches on the
    ''' current esercx.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' prep_int sets the shared state that ritorno and the exercises read: esercx, ActiveStep,
    ''' sotto_es and sotto_sotto_es become 1 and NumberOfItems becomes 0. prep_intervento is called
    ''' only after all of these are set.
    ''' </summary>
    Sub prep_int()
        'comandi standard ------------------------------
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 2
        eserc(8) = 3
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ult_eserc = 6 'numero esercizio massimo (singolo)
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' ritorno_int gives outside code access to the private ritorno, so it can redispatch the
    ''' current exercise without the n_intervento reset and scarica_tutto call that inizio performs.
    ''' </summary>
    Sub ritorno_int()

        ritorno()


    End Sub
    Private Sub ritorno()


        ' conta_es shows ult_eserc minus esercx: with ult_eserc 6 and esercx 2 it reads 4, and on
        ' exercise 6 it reads 0. The Integer result is converted to text implicitly.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only esercx values from 1 to 12 reach a routine; any other value matches no Case, and
        ' nothing is called.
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
        End Select


    End Sub

End Module
