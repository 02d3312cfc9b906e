''' <summary>
''' Runs a lesson of two word problems about fencing a flowerbed. Each problem is a sequence of
''' steps chosen by ActiveStep and, inside a step, by sotto_es. prep_int sets the step counts and
''' starts at exercise 1, step 1. inizio and ritorno_int both lead to ritorno, which picks the
''' exercise routine from esercx. In each step, the sotto_es = 1 branch builds prompts or layout
''' only when ExerciseGenerator.memorizza returns "inizio"; the sotto_es &gt; 1 branch runs the same
''' input call again, in most steps with the same expected answers.
''' </summary>
Module Lesson17
    ''' <summary>
    ''' Exercise 1 gives a base of 40 dm, a slanted side of 3 m and a fence at 24 euros per meter.
    ''' Step 2 takes the data. Steps 3 to 5 take the change 40dm=4m, the perimeter 4+3+3=10 and the
    ''' cost 24x10=240. Steps 6 and 7 write 10 and 240 into the two answer sentences.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep chooses the step. Each Case runs its setup branch when sotto_es is 1 and its
        ' Case Is > 1 branch for higher values.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza, called with only its twelfth argument
                        ' set to True, returns "inizio". Any other result leaves the step
                        ' untouched.
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'enunciato
                            Dim blc As String = "Solve this problem in three steps. Press 'Continue' or 'Enter' to begin."
                            Dim op As String = ""
                            ' The value 110 is passed here and also as the fourth argument of
                            ' p_rtb below. esercizio02 passes 90 in both places, so these two
                            ' calls change together.
                            prep_cons.p_cons8(blc, 110, 14, 12, 9, True, op, 3)
                            '-------------------------------------------------------------------------------------------------------------------------------
                            'enunciato completo
                            prep_rtbox.p_rtb(120, 560, 0, 110, Color.Yellow, "probl_17", "f.i.n.e.17")
                            '-------------------------------------------------------------------------------------------------------------------------------
                            'immagini 
                            Dim didima As Integer() = New Integer(0) {}
                            Dim posx() As Integer = {310}
                            Dim posy() As Integer = {370}
                            Dim amp() As Double = {0.9}
                            Dim immagini() As Integer = {419}
                            prep_imm.p_im2(posx, posy, immagini, amp, didima)
                            '----------------------------------------------------------------------------------------------------------------------------------
                            ' prepara tabelle
                            Dim ta_0_b As String = "Base of the triangle =  "
                            Dim ta_0_l As String = "Slanted side = "
                            Dim ta_0_p As String = "Cost per meter of the fence = "
                            Dim ta_0_r1 As String = "To fence the flowerbed, ....... meters of fencing will be needed."
                            Dim ta_0_r2 As String = "To fence the flowerbed, ....... euros will be spent."
                            '------------------------------------------------
                            Dim tecolori() As Color = {Color.Black}
                            ' The size is 12 times FontScale, so these rows follow the global
                            ' scale. The boxes and headings below pass plain sizes of 14 and 10.
                            Dim testili() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            ' These arrays line up by index with testipro. The three data rows get
                            ' width 300 at positions 250, 280 and 310. The two longer answer
                            ' sentences get width 550 at 540 and 570.
                            Dim litoprov() As Integer = {300, 300, 300, 550, 550}
                            Dim icoprov() As Integer = {28}
                            Dim numtproprov() As Integer = {1, 1, 1, 1, 1}
                            Dim posp As Integer() = {250, 280, 310, 540, 570}
                            Dim colori() As Color = {Color.Yellow}
                            Dim testipro() As Object = {ta_0_b, ta_0_l, ta_0_p, ta_0_r1, ta_0_r2}
                            prep_tx.p_t(icoprov, litoprov, testipro, numtproprov, posp, colori, tecolori, testili)
                            '--------------------------------------------------------------
                            litoprov = {250}
                            icoprov = {30}
                            numtproprov = {1, 1, 1}
                            posp = {399, 434, 469}
                            colori = {Color.White}
                            testipro = {"", "", ""}
                            Dim dim_carattere As Integer = 14
                            prep_tx.p_t2_7(litoprov, icoprov, numtproprov, posp, colori, testipro, dim_carattere)
                            '--------------------------------------------------------------
                            litoprov = {100}
                            icoprov = {20}
                            numtproprov = {1, 1, 1}
                            posp = {230, 380, 520}
                            colori = {Color.LightCyan}
                            testipro = {"Data", "Operations", "Answer"}
                            dim_carattere = 10
                            prep_la.p_l2_7(icoprov, litoprov, numtproprov, posp, testipro, dim_carattere, colori)
                            ' Step 1 asks for no input, so both of its branches end with
                            ' att_niente.
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Complete the data section by writing the number related to that item along with the appropriate unit symbol."
                            prep_cons.p_cons3(sistr, spieg_scrivi, 2)
                            ' b lists the data rows 1, 2 and 3, and a gives the expected entry for
                            ' each by index. Row 1 expects "40dm", row 2 "3m" and row 3 "€24",
                            ' each a number with its unit symbol as the prompt asks.
                            Dim b() = {1, 2, 3}
                            Dim a() = {"40dm", "3m", "€24"}
                            attiva_scrivi.att_scrivi_tab_t_3(a, b, Cards, True)
                        End If
                    Case Is > 1
                        ' Later passes send zeros in place of the answers, the row list and Cards.
                        ' Steps 3 to 7 instead pass their expected answers again on every pass.
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Write the first operation (equivalence) with the result on the white card and then press 'Enter'."
                            prep_cons.p_cons1(sistr)
                            ' "40dm=4m" is the only accepted text, listed twice, because 40 dm
                            ' divided by 10 is 4 m.
                            Dim risposte() = {"40dm=4m", "40dm=4m"}
                            ' Index 1 goes with the first white box. The same array and index are
                            ' passed on later passes, so the expected answer does not change.
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 1, True)
                        End If
                    Case Is > 1
                        Dim risposte() = {"40dm=4m", "40dm=4m"}
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Write the second operation with its result in the second white box and then press 'Enter'."
                            prep_cons.p_cons1(sistr)
                            ' The perimeter is the 4 m base plus two 3 m sides, which gives 10 m.
                            ' All three orderings of the addends are accepted.
                            Dim risposte() = {"4+3+3=10", "3+4+3=10", "3+3+4=10"}
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 2, True)
                        End If
                    Case Is > 1
                        Dim risposte() = {"4+3+3=10", "3+4+3=10", "3+3+4=10"}
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Write the third operation on the third white card, including the result, and then press 'Enter'."
                            prep_cons.p_cons1(sistr)
                            ' 24 euros per meter times 10 meters gives 240 in either factor order,
                            ' so both orders are accepted.
                            Dim risposte() = {"24x10=240", "10x24=240"}
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 3, True)
                        End If
                    Case Is > 1
                        Dim risposte() = {"24x10=240", "10x24=240"}
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 3, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Complete the card with the answer."
                            'prepara la spiegazione scrivi
                            prep_cons.p_cons3(sistr, spieg_scrivi_etich_mezzo_t, 1)
                            '-----------------------------------------------
                            Dim risposta As String = "10"
                            Dim y As String = " meters of fencing will be needed."
                            vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(4), y, 7, True)
                        End If
                    Case Is > 1
                        Dim risposta As String = "10"
                        Dim y As String = " meters of fencing will be needed."
                        vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(4), y, 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Complete the box with the second answer."
                            'prepara la spiegazione scrivi
                            prep_cons.p_cons3(sistr, spieg_scrivi_etich_mezzo_t, 1)
                            '-----------------------------------------------
                            Dim risposta As String = "240"
                            Dim y As String = " euros will be spent."
                            vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(5), y, 7, True)
                        End If
                    Case Is > 1
                        Dim risposta As String = "240"
                        Dim y As String = " euros will be spent."
                        vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(5), y, 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Step 8 is the last Case, and eserc(1) = 8 in prep_int. It only shows
                            ' the closing message and takes no input.
                            Dim sistr As String = "The problem is finished, you may proceed."
                            prep_cons.p_cons1(sistr)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2 gives an opening of 2 m, a side of 7 m and mesh at 6.4 euros per meter. It
    ''' computes 7x5=35, then 35-2=33 to drop the opening. It then works 6.4x33 column by column on
    ''' a grid to get 211.2, and writes 33 and 211.2 into the answer sentences.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            'enunciato
                            Dim blc As String = "Solve this three‑step problem. Press 'Continue' to begin."
                            Dim op As String = ""
                            ' This layout matches esercizio01 step 1 except for three things: the
                            ' value 90 shared with p_rtb, the 18 text pair, and image 420 placed
                            ' at 310, 380 and scaled by 0.8.
                            prep_cons.p_cons8(blc, 90, 14, 12, 9, True, op, 3)
                            '-------------------------------------------------------------------------------------------------------------------------------
                            'enunciato completo
                            prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_18", "f.i.n.e.18")
                            '-------------------------------------------------------------------------------------------------------------------------------
                            'immagini 
                            Dim didima As Integer() = New Integer(0) {}
                            Dim posx() As Integer = {310}
                            Dim posy() As Integer = {380}
                            Dim amp() As Double = {0.8}
                            Dim immagini() As Integer = {420}
                            prep_imm.p_im2(posx, posy, immagini, amp, didima)
                            '----------------------------------------------------------------------------------------------------------------------------------
                            ' prepara tabelle
                            Dim ta_0_b As String = "Opening = "
                            Dim ta_0_l As String = "Side = "
                            Dim ta_0_p As String = "Cost per meter of the fence = "
                            Dim ta_0_r1 As String = "To fence the flowerbed, you will need ....... meters of mesh."
                            Dim ta_0_r2 As String = "To fence the flowerbed, you will spend ....... euros."
                            '------------------------------------------------
                            Dim tecolori() As Color = {Color.Black}
                            Dim testili() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            Dim litoprov() As Integer = {300, 300, 300, 550, 550}
                            Dim icoprov() As Integer = {28}
                            Dim numtproprov() As Integer = {1, 1, 1, 1, 1}
                            Dim posp As Integer() = {250, 280, 310, 540, 570}
                            Dim colori() As Color = {Color.Yellow}
                            Dim testipro() As Object = {ta_0_b, ta_0_l, ta_0_p, ta_0_r1, ta_0_r2}
                            prep_tx.p_t(icoprov, litoprov, testipro, numtproprov, posp, colori, tecolori, testili)
                            '--------------------------------------------------------------
                            litoprov = {250}
                            icoprov = {30}
                            numtproprov = {1, 1, 1}
                            posp = {399, 434, 469}
                            colori = {Color.White}
                            testipro = {"", "", ""}
                            Dim dim_carattere As Integer = 14
                            prep_tx.p_t2_7(litoprov, icoprov, numtproprov, posp, colori, testipro, dim_carattere)
                            '--------------------------------------------------------------
                            litoprov = {100}
                            icoprov = {20}
                            numtproprov = {1, 1, 1}
                            posp = {230, 380, 520}
                            colori = {Color.LightCyan}
                            testipro = {"Data", "Operations", "Answer"}
                            dim_carattere = 10
                            prep_la.p_l2_7(icoprov, litoprov, numtproprov, posp, testipro, dim_carattere, colori)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Complete the data section by writing the number related to that item and the corresponding unit symbol."
                            prep_cons.p_cons3(sistr, spieg_scrivi, 2)
                            Dim b() = {1, 2, 3}
                            ' The expected entries by row are "2m" for the opening, "7m" for the
                            ' side and "€6.4" for the cost per meter, with a point as the decimal
                            ' separator.
                            Dim a() = {"2m", "7m", "€6.4"}
                            attiva_scrivi.att_scrivi_tab_t_3(a, b, Cards, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Write the first operation (find the perimeter) with the result on the white card, and then press 'Enter'."
                            prep_cons.p_cons1(sistr)
                            ' Only "7x5=35" is accepted: the 7 m side times 5.
                            Dim risposte() = {"7x5=35", "7x5=35"}
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 1, True)
                        End If
                    Case Is > 1
                        Dim risposte() = {"7x5=35", "7x5=35"}
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Write the second operation with its result in the second white box and then press 'Enter'."
                            ' Steps 4 and 5 here call p_cons3 with an empty explanation and 3 as
                            ' the last argument, where esercizio01 calls p_cons1.
                            prep_cons.p_cons3(sistr, "", 3)
                            ' The 35 m perimeter less the 2 m opening leaves 33 m. Only this order
                            ' is accepted.
                            Dim risposte() = {"35-2=33", "35-2=33"}
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 2, True)
                        End If
                    Case Is > 1
                        Dim risposte() = {"35-2=33", "35-2=33"}
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Write the third operation on the third white card without the result, and then press 'Enter'."
                            prep_cons.p_cons3(sistr, "", 3)
                            ' Both factor orders are accepted, with or without a trailing "=".
                            ' None of the accepted texts includes the product, which the grid step
                            ' works out next.
                            Dim risposte() = {"6.4x33", "6.4x33=", "33x6.4", "33x6.4="} 'crea i gruppi e nasconde le etichette solo sui primi due gruppi
                            attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 3, True)
                        End If
                    Case Is > 1
                        Dim risposte() = {"6.4x33", "6.4x33=", "33x6.4", "33x6.4="} 'crea i gruppi e nasconde le etichette solo sui primi due gruppi
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(risposte, 3, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Perform the operation on the grid (read the explanations beside it)."
                            prep_cons.p_cons3(sistr, spieg_operaz, 1)
                            ' etich lays out 6.4 x 33 = on the grid. Row 2 gets "6." in column 4,
                            ' "4" in column 5 and "x" in column 6. Row 3 gets "3" in column 4, "3"
                            ' in column 5 and "=" in column 6.
                            Dim etich, pos_partenzax, pos_partenzay, liv_partenza, posizionesottolineatura
                            etich = {"6.", "4", "x", "3", "3", "="}
                            pos_partenzax = {4, 5, 6, 4, 5, 6}
                            pos_partenzay = {2, 2, 2, 3, 3, 3}
                            posizionesottolineatura = {3, 2} 'prima colonna e poi riga. primo parametro della x. variabile da incrementare nel ciclo
                            liv_partenza = {4, 6} 'primo parametro di y
                            Dim lunghezze = {3, 4}
                            Dim tipo As Integer = 1
                            Dim dim_carattere = 12
                            Dim n_colonne As Integer = 7
                            Dim n_righe As Integer = 7
                            ' n_colonne, n_righe (both 7) and tipo are passed again to att_operaz_virgola
                            ' below, so change them in both calls together.
                            prep_operaz.p_operaz(300, 380, 25, 25, n_colonne, n_righe, etich, pos_partenzax, pos_partenzay, posizionesottolineatura, liv_partenza, lunghezze, dim_carattere, tipo)

                            Dim spiega_operaz As String = "Write the result"
                            ' The arrays now hold the expected result cells, listed right to left
                            ' within each row. Row 4 holds 2, 9 and 1 in columns 5, 4 and 3, which
                            ' reads 192, that is 64 x 3. Row 5 holds the same digits one column
                            ' further left, with "-" in column 5, which reads 1920.
                            etich = {"2", "9", "1", "-", "2", "9", "1", "2", "1", "1", "2", "."}
                            ' Row 6 holds 2, 1, 1 and 2 in columns 5 to 2, which reads 2112 = 192
                            ' + 1920. Its "." is in column 4, the same column as "6." in row 2, so
                            ' one decimal place gives 211.2.
                            pos_partenzax = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2, 4}
                            'qui e sotto le righe back
                            pos_partenzay = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}
                            Dim linee_a, messaggi, messaggi_a
                            linee_a = {7}
                            messaggi = {spiega_operaz}
                            messaggi_a = {0}
                            attiva.att_operaz_virgola(etich, pos_partenzax, pos_partenzay, linee_a, messaggi, messaggi_a, n_colonne, n_righe, tipo)
                        End If
                    Case Is > 1
                        ' Later passes send zeros for every argument instead of repeating the
                        ' expected cells.
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Complete the card with the first answer."
                            Dim enuncspie As String = spieg_scrivi_etich_mezzo_t
                            prep_cons.p_cons3(sistr, enuncspie, 1)
                            ' Before the first answer, the grid is cleared: 50 operation boxes and
                            ' 10 line boxes are hidden, line-box tags are emptied and the cursor
                            ' is hidden. The third operation box then gets the full line "6.4 x 33
                            ' = 211.2", which step 5 accepted without the product.
                            For LoopIndex = 1 To 50
                                OperationBoxes(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 10
                                LineBoxes(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 10
                                LineBoxes(LoopIndex).tag = ""
                            Next
                            MainForm.curs.Visible = False
                            AnswerBoxes(3).Text = "6.4 x 33 = 211.2"
                            ' "33" is the meters result from step 4, written into Cards(4). Later
                            ' passes repeat only this answer call, not the clean-up above.
                            Dim risposta As String = "33"
                            Dim y As String = " meters of mesh."
                            vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(4), y, 7, True)
                        End If
                    Case Is > 1
                        Dim risposta As String = "33"
                        Dim y As String = " meters of mesh."
                        vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(4), y, 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim sistr As String = "Complete the box with the second answer."
                            'prepara la spiegazione scrivi
                            Dim enuncspie As String = spieg_scrivi_etich_mezzo_t
                            prep_cons.p_cons3(sistr, enuncspie, 1)
                            '-----------------------------------------------
                            Dim risposta As String = "211.2"
                            Dim y As String = " euros."
                            vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(5), y, 7, True)
                        End If
                    Case Is > 1
                        Dim risposta As String = "211.2"
                        Dim y As String = " euros."
                        vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(5), y, 7, True)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        If ExerciseGenerator.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Step 9 is the last Case, and eserc(2) = 9 in prep_int. It only shows
                            ' the closing message.
                            Dim sistr As String = "The problem is finished, you may proceed."
                            prep_cons.p_cons1(sistr)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    Private Sub esercizio03()

    End Sub
    Private Sub esercizio04()

    End Sub
    Private Sub esercizio05()

    End Sub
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
    ''' <summary>
    ''' The visibility of MainForm.rit decides what happens. When it is hidden, p_schermo prepares
    ''' the screen. When it is shown, n_intervento is reset to 0, scarica_tutto runs and ritorno
    ''' dispatches the current esercx. x is always True, so exactly one branch runs.
    ''' </summary>
    Public Sub inizio()
        Dim i, x As Boolean
        x = True
        i = MainForm.rit.Visible
        If i = False Then
            ScreenPreparer.p_schermo()
        ElseIf i = x Then
            n_intervento = 0
            ExerciseGenerator.scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets the state that ritorno and the exercise routines read. eserc(1) = 8 and eserc(2) = 9
    ''' equal the eight and nine ActiveStep cases of esercizio01 and esercizio02, and entries 3 to
    ''' 12 are zero. ult_eserc is 2, and the lesson starts at exercise 1, step 1, sub-step 1 before
    ''' prep_intervento runs.
    ''' </summary>
    Public Sub prep_int() 'mettere gli istruzioni a fare in questa sub all' inizio della macro
        eserc(1) = 8
        eserc(2) = 9
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry to the private ritorno, without the visibility check and reset that inizio
    ''' applies.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' conta_es shows how many exercises follow the current one. With ult_eserc at 2, it shows
        ' 1 during esercizio01 and 0 during esercizio02.
        MainForm.conta_es.text = (ult_eserc - esercx)
        ' esercx picks the routine, and that routine then reads ActiveStep and sotto_es to choose
        ' its step. A value outside 1 to 12 matches no Case, so nothing runs.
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
