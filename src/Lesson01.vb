''' <summary>
''' Five exercises on tenths beyond one unit: the learner colours sectors of four circles of ten to
''' match an improper fraction, a mixed number or a decimal, or writes the mixed number or decimal
''' that matches circles already coloured. inizio and ritorno_int lead into ritorno, which reads the
''' shared esercx and runs one esercizioNN routine; prep_int seeds that shared state (esercx,
''' ActiveStep, sotto_es, the per-exercise counts in eserc) and then calls prep_intervento. Each
''' exercise routine uses ActiveStep (1 to 8) to pick its data and sotto_es to choose what to do. At
''' sub-step 1, when memorizza returns "inizio", it builds the screen: it clears with scarica_es,
''' writes the prompt, draws the sheet, refreshes MainForm.p, draws circles and labels, and finally
''' activates input with the expected answer. At later sub-steps it only calls its activation
''' routine with zeros.
''' </summary>
Module Lesson01
    Private Sub esercizio01()
        ' All locals are Object, so one name can hold a number for a drawing call and later an
        ' array for the activation call, as x and y do below; this relies on late binding.
        Dim t, a, c, d, e, f, g, h, x, y, z, ab, bb, cb, db As Object
        ' Only steps 1 to 8 do anything. That also keeps every Choose below in range, since Choose
        ' returns Nothing for an index outside its list of eight.
        Select Case ActiveStep 'select numero eser caso per caso
            Case 1, 2, 3, 4, 5, 6, 7, 8
                ' Sub-step 1 builds the screen and any sub-step above 1 only re-calls activation;
                ' zero or negative values match neither case and do nothing.
                Select Case sotto_es 'select sotto_es caso per caso
                    'sottoeser
                    Case 1
                        ' memorizza is called with only its twelfth argument set. The screen is
                        ' built only when the result is "inizio"; any other value leaves it as it
                        ' is.
                        Dim tag As Object = memorizza(, , , , , , , , , , , True)
                        Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                        Select Case tag
                            Case "inizio"
                                ' scarica_es runs before anything is drawn, so each step starts
                                ' from a cleared exercise.
                                scarica_es()
                                ' Odd steps show an improper fraction and the next even step shows
                                ' the same quantity as a mixed number, e.g. 12/10 at step 1 and 1
                                ' and 2/10 at step 2, both 12 tenths.
                                If ActiveStep = 1 Then t = "Color 12/10 of a circle and then press 'Enter'. "
                                If ActiveStep = 2 Then t = "Color 1 and 2/10 of a circle, that is one whole circle and two tenths. "
                                If ActiveStep = 3 Then t = "Color 15/10 of a circle and then press 'Enter'. "
                                If ActiveStep = 4 Then t = "Color 1 and 5/10 of a circle, that is one whole circle and five tenths. "
                                If ActiveStep = 5 Then t = "Color 23/10 of a circle and then press 'Enter'. "
                                If ActiveStep = 6 Then t = "Color 2 and 3/10 of a circle, that is two circles and three tenths. "
                                If ActiveStep = 7 Then t = "Color 39/10 of a circle and then press 'Enter'. "
                                If ActiveStep = 8 Then t = "Color 3 and 9/10 of a circle, that is three circles and nine tenths. "
                                ' The explanation passed with the prompt follows the activity:
                                ' spieg_cerchi_sett for the colouring exercises,
                                ' spieg_scrivi_tab_t_3 for the writing ones.
                                a = spieg_cerchi_sett
                                p_cons8(t, 90, 14, 12, 9, True, a, 1)
                                c = 410
                                d = 560
                                e = 0
                                f = 90
                                g = Color.White
                                h = True
                                p_foglio_dis_6(c, d, e, f, g, h)
                                MainForm.p.Refresh()
                                'var cerchi sett
                                'cerchio 1
                                x = 140 : y = 100 : z = 50 : bb = 0 : ab = 10
                                ' All four circles are drawn with ab = 10 and bb = 0, so they all
                                ' start empty. Their positions form a 2x2 grid, 280 apart across
                                ' and 150 apart down.
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 2
                                x = 420 : y = 100 : z = 50 : bb = 0 : ab = 10
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 3
                                x = 140 : y = 250 : z = 50 : bb = 0 : ab = 10
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 4
                                x = 420 : y = 250 : z = 50 : bb = 0 : ab = 10
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'attiva cerchi sett ( var Eser ) 
                                x = {140, 420, 140, 420}
                                y = {100, 100, 250, 250}
                                z = 50
                                ab = Choose(ActiveStep, 10, 10, 10, 10, 10, 10, 10, 10)
                                ' bb is the target in tenths. Four circles of ab = 10 hold 40, so
                                ' the largest target, 39 at steps 7 and 8, fits; e.g. 23 means two
                                ' full circles and three tenths.
                                bb = Choose(ActiveStep, 12, 12, 15, 15, 23, 23, 39, 39)
                                cb = 0
                                db = True
                                att_cerchi_sett(x, y, z, ab, bb, cb, db)
                        End Select
                    Case Is > 1
                        ' Later sub-steps call the same activation routine with every argument
                        ' zero instead of positions and targets.
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Dim t, a, c, d, e, f, g, h, i, j, k, l, x, y, z, ab, bb, cb, db As Object
        Select Case ActiveStep 'select numero eser caso per caso
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es 'select sotto_es caso per caso
                    'sottoeser
                    Case 1
                        Dim tag As Object = memorizza(, , , , , , , , , , , True)
                        Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                        Select Case tag
                            Case "inizio"
                                scarica_es()
                                ' Only step 1 explains what a mixed number is; later steps get the
                                ' short prompt.
                                If ActiveStep = 1 Then t = "The number you see written on the label is a mixed number because it is made up of a whole number and a fractional number. Color the indicated amount and then press 'Enter'."
                                If ActiveStep > 1 Then t = "Color the amount indicated by the mixed number "
                                a = spieg_cerchi_sett
                                p_cons8(t, 90, 14, 12, 9, True, a, 1)
                                c = 410
                                d = 560
                                e = 0
                                f = 90
                                g = Color.White
                                h = True
                                p_foglio_dis_6(c, d, e, f, g, h)
                                MainForm.p.Refresh()
                                'var cerchi sett
                                'cerchio 1
                                x = 140 : y = 100 : z = 50 : bb = 0 : ab = 10
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 2
                                x = 420 : y = 100 : z = 50 : bb = 0 : ab = 10
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 3
                                x = 140 : y = 250 : z = 50 : bb = 0 : ab = 10
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 4
                                x = 420 : y = 250 : z = 50 : bb = 0 : ab = 10
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'misto fraz t7
                                e = 302 : f = 514 : d = 40 : c = 30
                                ' This numerator and the whole-number text below describe one
                                ' quantity: step 4 is 2 and 9/10, that is 29 tenths, and step 5 is
                                ' 0 and 5/10, that is 5.
                                h = Choose(ActiveStep, 2, 5, 3, 9, 5, 1, 7, 9)
                                i = 10
                                g = Color.Yellow
                                j = New Font("arial", 18 * FontScale, FontStyle.Bold)
                                k = Color.Black
                                p_fraz_t7_2(e, f, d, c, h, i, g, j, k)
                                'misto l2
                                e = 250 : f = 510 : c = 70 : d = 110
                                ' The whole-number text is indexed by the same step as the
                                ' numerator above. Its spaces and trailing word are part of the
                                ' drawn text.
                                h = Choose(ActiveStep, " 1  e", " 1  e", " 2  e", " 2  e", " 0  e", " 3  e", " 1  e", " 3  e")
                                i = Color.Yellow
                                j = Color.Yellow
                                k = 16
                                l = Color.Black
                                p_misto_l2(e, f, c, d, h, i, j, k, l)
                                'var cerchi sett
                                Dim centri_x As Object = {140, 420, 140, 420}
                                Dim centri_y As Object = {100, 100, 250, 250}
                                z = 50
                                ab = Choose(ActiveStep, 10, 10, 10, 10, 10, 10, 10, 10)
                                ' Each target must equal whole part × 10 + numerator from the two
                                ' Choose lists above, e.g. step 6: 3 × 10 + 1 = 31, and step 8: 3
                                ' × 10 + 9 = 39.
                                bb = Choose(ActiveStep, 12, 15, 23, 29, 5, 31, 17, 39)
                                cb = 0
                                db = True
                                att_cerchi_sett(centri_x, centri_y, z, ab, bb, cb, db)
                        End Select
                    Case Is > 1
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Dim t, a, c, d, e, f, g, g2, h, q, r, s, u, v, w, x, y, z, ab, bb, numeratore, posizioni, risposte As Object
        Select Case ActiveStep 'select numero eser caso per caso
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es 'select sotto_es caso per caso
                    'sottoeser
                    Case 1
                        Dim tag As Object = memorizza(, , , , , , , , , , , True)
                        Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                        Select Case tag
                            Case "inizio"
                                scarica_es()
                                ' The prompt has the numerator entered first, with Enter moving on
                                ' to the denominator. This matches the answer order {numerator,
                                ' "10"} given to att_scrivi_tab_t_3b.
                                If ActiveStep = 1 Then t = "Complete the yellow label by indicating, with a mixed number, the quantity represented by the drawing. After writing the numerator, press 'Enter' to move to the denominator."
                                If ActiveStep > 1 Then t = "Complete the yellow label."
                                a = spieg_scrivi_tab_t_3
                                p_cons8(t, 90, 14, 12, 9, True, a, 1)
                                c = 410
                                d = 560
                                e = 0
                                f = 90
                                g = Color.White
                                h = True
                                p_foglio_dis_6(c, d, e, f, g, h)
                                MainForm.p.Refresh()
                                'var cerchi sett
                                'cerchio 1
                                x = 140 : y = 100 : z = 50 : ab = 10
                                ' Each circle gets its own filled count, and a step's four counts
                                ' add up to the quantity to write, e.g. step 4: 10 + 10 + 9 + 0 =
                                ' 29, written as 2 and 9/10.
                                bb = Choose(ActiveStep, 10, 10, 7, 10, 10, 10, 10, 10)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 2
                                x = 420 : y = 100 : z = 50 : ab = 10
                                bb = Choose(ActiveStep, 2, 5, 0, 10, 10, 10, 1, 10)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 3
                                x = 140 : y = 250 : z = 50 : ab = 10
                                bb = Choose(ActiveStep, 0, 0, 0, 9, 7, 10, 0, 6)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 4
                                x = 420 : y = 250 : z = 50 : ab = 10
                                bb = Choose(ActiveStep, 0, 0, 0, 0, 0, 9, 0, 0)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'scrivitab t_3
                                e = 266 : f = 504 : d = 40 : c = 24
                                g = ""
                                h = ""
                                s = Color.Yellow
                                r = New Font("arial", 14 * FontScale, FontStyle.Bold)
                                q = Color.Black
                                p_fraz_t7_2(e, f, d, c, g, h, s, r, q)
                                'colonna
                                c = {40, 60}
                                d = {160, 162}
                                e = {190, 189}
                                f = {510, 500}
                                ' The whole-number text must agree with the circles: step 3 fills
                                ' only 7 tenths, so its whole part is 0.
                                g = Choose(ActiveStep, " 1  e", " 1  e", " 0  e", " 2  e", " 2  e", " 3  e", " 1   e", " 2  e")
                                g2 = {g, ""}
                                r = {New Font("Arial", 24 * FontScale, FontStyle.Bold)}
                                ' t and r are reused here as arrays; the prompt text in t was
                                ' already passed to p_cons8.
                                t = {1}
                                u = {0, 1}
                                v = {Color.Yellow, Color.Yellow}
                                w = {Color.Black}
                                p_l2(c, d, g2, e, f, r, t, u, v, w)
                                ' After p_l2 runs, t7_t boxes 1 to 4 and then LineBoxes 1 to 2 are
                                ' raised in z-order so the fraction stays on top, and then the
                                ' t7_t borders are removed.
                                For LoopIndex = 1 To 4
                                    t7_t(LoopIndex).BringToFront
                                Next
                                For LoopIndex = 1 To 2
                                    LineBoxes(LoopIndex).BringToFront
                                Next
                                For LoopIndex = 1 To 4
                                    t7_t(LoopIndex).BorderStyle = BorderStyle.None
                                Next
                                'att scrivi tab
                                numeratore = Choose(ActiveStep, "2", "5", "7", "9", "7", "9", "1", "6")
                                posizioni = {1, 2}
                                risposte = {numeratore, "10"}
                                ' posizioni {1, 2} pairs each expected answer with a t7_t box: the
                                ' numerator first, then the fixed denominator "10".
                                att_scrivi_tab_t_3b(risposte, posizioni, t7_t, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Dim t, a, c, d, e, f, g, g2, h, r, s, u, v, w, x, y, z, ab, bb, cb, db As Object
        Select Case ActiveStep 'select numero eser caso per caso
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es 'select sotto_es caso per caso
                    'sottoeser
                    Case 1
                        Dim tag As Object = memorizza(, , , , , , , , , , , True)
                        Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                        Select Case tag
                            Case "inizio"
                                scarica_es()
                                ' The step-1 prompt explains that the first digit after the point
                                ' is tenths, using 1.7, which is step 1's value.
                                If ActiveStep = 1 Then t = "Decimal numbers are also made up of an integer part and a fractional part. Color the amount indicated by the decimal number you see on the label. Remember that the first digit after the decimal point represents the tenths, meaning you must color one whole and 7 tenths."
                                If ActiveStep > 1 Then t = "Color the indicated amount. "
                                a = spieg_cerchi_sett
                                p_cons8(t, 90, 14, 12, 9, True, a, 1)
                                c = 400
                                d = 560
                                e = 0
                                f = 90
                                g = Color.White
                                h = True
                                p_foglio_dis_6(c, d, e, f, g, h)
                                MainForm.p.Refresh()
                                'var cerchi sett
                                'cerchio 1
                                x = 140 : y = 100 : z = 50 : ab = 10
                                bb = 0
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 2
                                x = 420 : y = 100 : z = 50 : ab = 10
                                bb = 0
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 3
                                x = 140 : y = 250 : z = 50 : ab = 10
                                bb = 0
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 4
                                x = 420 : y = 250 : z = 50 : ab = 10
                                bb = 0
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'la
                                c = {46}
                                d = {120}
                                e = {190}
                                f = {510}
                                ' These are the decimals shown on the label. Each activation
                                ' target below is this value times 10, e.g. 2.9 gives 29 and 0.3
                                ' gives 3.
                                g = Choose(ActiveStep, "1.7", "0.5", "1.3", "2.9", "3.3", "0.3", "1.1", "3.9")
                                g2 = {g}
                                r = {New Font("Arial", 24 * FontScale, FontStyle.Bold)}
                                s = {1}
                                u = {1}
                                v = {Color.Yellow, Color.Yellow}
                                w = {Color.Black}
                                p_l2(c, d, g2, e, f, r, s, u, v, w)
                                'var cerchi sett
                                x = {140, 420, 140, 420}
                                y = {100, 100, 250, 250}
                                z = 50
                                ab = Choose(ActiveStep, 10, 10, 10, 10, 10, 10, 10, 10)
                                ' These are the targets in tenths for the decimals above, in the
                                ' same step order; the largest, 39 for 3.9, still fits in four
                                ' circles of ten.
                                bb = Choose(ActiveStep, 17, 5, 13, 29, 33, 3, 11, 39)
                                cb = 0
                                db = True
                                att_cerchi_sett(x, y, z, ab, bb, cb, db)
                        End Select
                    Case Is > 1
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        Dim t, a, c, d, e, f, g, h, r, s, x, y, z, ab, bb, decimale, posizioni, risposte As Object
        Select Case ActiveStep 'select numero eser caso per caso
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es 'select sotto_es caso per caso
                    'sottoeser
                    Case 1
                        Dim tag As Object = memorizza(, , , , , , , , , , , True)
                        Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                        Select Case tag
                            Case "inizio"
                                scarica_es()
                                If ActiveStep = 1 Then t = "Write the quantity represented by the drawing using a decimal number."
                                If ActiveStep > 1 Then t = "Complete the yellow label."
                                a = spieg_scrivi_tab_t_3
                                p_cons8(t, 90, 14, 12, 9, True, a, 1)
                                c = 400
                                d = 560
                                e = 0
                                f = 90
                                g = Color.White
                                h = True
                                p_foglio_dis_6(c, d, e, f, g, h)
                                MainForm.p.Refresh()
                                'var cerchi sett
                                'cerchio 1
                                x = 140 : y = 100 : z = 50 : ab = 10
                                ' These are per-circle filled counts; a step's total in tenths is
                                ' the decimal to write, e.g. step 4: 10 + 10 + 10 + 8 = 38,
                                ' written 3.8.
                                bb = Choose(ActiveStep, 10, 6, 10, 10, 3, 7, 10, 10)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 2
                                x = 420 : y = 100 : z = 50 : ab = 10
                                bb = Choose(ActiveStep, 5, 0, 5, 10, 0, 0, 10, 10)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 3
                                x = 140 : y = 250 : z = 50 : ab = 10
                                bb = Choose(ActiveStep, 0, 0, 0, 10, 0, 0, 10, 10)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                'cerchio 4
                                x = 420 : y = 250 : z = 50 : ab = 10
                                bb = Choose(ActiveStep, 0, 0, 0, 8, 0, 0, 1, 2)
                                p_cerchio_sett_2(x, y, z, ab, bb)
                                't8
                                c = {100}
                                d = {50}
                                e = calc_posx(250, 68, 1, 1)
                                f = calc_posy(520, 38, 1, 1)
                                ' The single t8 box starts with empty text for the learner's
                                ' answer.
                                g = {""}
                                r = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                                s = {Color.Yellow}
                                t = {Color.Black}
                                p_t8(d, c, g, e, f, s, t, r)
                                'sposto t8
                                For LoopIndex = 1 To 1
                                    t8_t(LoopIndex).BringToFront
                                Next
                                'att scrivi tab
                                decimale = Choose(ActiveStep, "1.5", "0.6", "1.5", "3.8", "0.3", "0.7", "3.1", "3.2")
                                posizioni = {1}
                                risposte = {decimale}
                                ' Position 1 ties the single answer to t8_t(1).
                                att_scrivi_tab_t_3b(risposte, posizioni, t8_t, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select
        End Select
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
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is visible, n_intervento is reset
    ''' to 0, everything is cleared with scarica_tutto, and ritorno rebuilds the current exercise.
    ''' The ElseIf on a Boolean covers every remaining case.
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
    ''' Seeds this lesson's shared state; prep_intervento is called last, after every value here is
    ''' assigned.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(n) holds the number of sub-steps for exercise n: 8 for exercises 1 to 5, matching
        ' the steps 1 to 8 each routine handles, and 0 for 6 to 12.
        eserc(1) = 8 'numero sottoeser per eser
        eserc(2) = 8
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 8
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc = 5 is the last exercise number, used by ritorno to show how many remain.
        ult_eserc = 5 'definire numero ultimo eser
        ' Start at exercise 1, step 1, sub-step 1, with NumberOfItems at 0.
        esercx = 1
        ActiveStep = 1 'eser iniziale
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Shows the remaining count and then runs the routine for esercx; values outside 1 to 12 run
    ''' nothing.
    ''' </summary>
    Private Sub ritorno()
        ' The remaining count is ult_eserc minus esercx: with ult_eserc = 5 it shows 4 at exercise
        ' 1 and 0 at exercise 5. The number is converted to text implicitly.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx 'caso eser x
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
