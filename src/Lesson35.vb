''' <summary>
''' Runs two card-drawing probability exercises and routes control between them. prep_int sets the
''' exercise flags and step counters, then hands off to prep_intervento. ritorno updates the
''' remaining-exercise counter and dispatches on esercx to an esercizio routine, which branches on
''' ActiveStep and then on sotto_es. In step 1 the learner shuffles ten dealt cards, turns one over
''' and records it as a colored box, repeating up to ten trials counted in module fields and shown
''' in label l1_t(44). The Shuffle and Record buttons ct(1) and ct(2) are switched on and off so
''' each trial goes shuffle, card click, record. In step 2 the colored boxes left by step 1 are
''' counted and become the expected answers of a question table.
''' </summary>
Module Lesson35
    ''' <summary>
    ''' carta_girata1, clic_carte1 and prove1 hold the state of exercise 1 between events.
    ''' carta_girata1 is the first card turned over in the current trial (0 means none), clic_carte1
    ''' counts card clicks since the last shuffle, and prove1 counts recorded trials.
    ''' carta_girata2, clic_carte2 and prove2 play the same roles for exercise 2.
    ''' </summary>
    Private carta_girata1 As Integer
    Private clic_carte1 As Integer
    Private prove1 As Integer
    Private carta_girata2 As Integer
    Private clic_carte2 As Integer
    Private prove2 As Integer

    ''' <summary>
    ''' Reads its input through memorizza and acts on it. ActiveStep picks the card trials (1) or
    ''' the questions (2), and sotto_es picks setup, trial loop or closing within a step.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es

                    Case 1
                        ' Setup runs only when memorizza returns "inizio"; any other input in
                        ' sub-step 1 is ignored.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim c1, c2 As Object

                            c1 = "These cards represent two characters from the castle: the king and the queen. The king is represented on 8 cards and the queen on only 2. Now turn over and shuffle the ten cards by clicking the 'Shuffle' button."
                            c2 = ""
                            p_cons8(c1, 120, 12, 12, 9, True, c2, 0)
                            ' Deals ten cards. Positions 1 to 8 get one picture code and 9 to 10
                            ' another, matching the 8 kings and 2 queens in the text. The record
                            ' logic below tells king from queen by this position split, so the two
                            ' must change together.
                            p_carte(5, 270, 1.2, 5, 2, 110, 150, {291, 291, 291, 291, 291, 291, 291, 291, 293, 293})
                            For LoopIndex = 1 To 10
                                pt(LoopIndex).backcolor = Color.White
                            Next
                            ' Creates ct(1) labelled Shuffle and ct(2) labelled Record, in that
                            ' order; later code tells the two buttons apart by these indexes.
                            p_c({25}, {120}, {"Shuffle", "Record"}, calc_posx(380, 70, 2, 1), calc_posy(430, 40, 2, 1), {Color.DarkGray}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            ' Creates 40 empty boxes as l1_t(1) to l1_t(40). After the two hiding
                            ' loops, only 1 to 10 (colored red for kings) and 21 to 30 (colored
                            ' magenta for queens) stay visible, giving one box per trial per
                            ' outcome.
                            p_l1_11({25}, {25}, {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, calc_posx(70, 24, 2, 20), calc_posy(430, 24, 2, 20), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {1}, {1}, {Color.Black}, {Color.Transparent})
                            ' These four labels come after the 40 boxes, so the "0" counter
                            ' becomes l1_t(44). Later code writes the trial count into it and
                            ' shows hints only while it still reads 0.
                            p_l1_11({25}, {70, 70, 70, 40}, {"King", "Queen", "Trial No.", "0"}, {1, 1, 380, 450}, {430, 454, 510, 510}, {New Font("arial", 10 * FontScale, FontStyle.Bold)}, {1, 1, 1, 2}, {0}, {Color.Black}, {Color.Transparent})
                            For LoopIndex = 11 To 20
                                l1_t(LoopIndex).Visible = False
                            Next
                            For LoopIndex = 31 To 40
                                l1_t(LoopIndex).Visible = False
                            Next
                            ' Clears exercise-1 state so that starting the exercise again begins
                            ' at zero trials with no card chosen.
                            carta_girata1 = 0
                            clic_carte1 = 0
                            prove1 = 0
                            ' Record starts disabled. It is enabled only by a card click made
                            ' while Shuffle is disabled, that is, after a shuffle.
                            ct(2).Enabled = False
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            ' Moves to the trial loop, so later input lands in Case 2 instead of
                            ' redoing the setup.
                            sotto_es = 2
                        End If

                    Case 2
                        Dim a1, a2, a3, a4, a5 As Object
                        ' Each memorizza call with a different optional flag set returns one
                        ' value. Below, a1 is compared with "c" or "im", a2 with "mousedown", and
                        ' a3 with a button or card index.
                        a1 = memorizza(, , , , , , , , , , , True)
                        a2 = memorizza(, , , , , , , , , , , , , True)
                        a3 = memorizza(, , , , , , , , True)
                        a4 = memorizza(, , , , , , , , , True)
                        a5 = memorizza(, , , , , , , , , , True)

                        ' Source "c" with index 1 is the Shuffle button ct(1).
                        If a1 = "c" Then
                            If a2 = "mousedown" Then
                                If a3 = 1 Then
                                    Dim d As Object
                                    d = "These are the same cards you saw before, shuffled and dealt face down. Turn over any card you choose by clicking on it."

                                    ' The first hint appears only before any trial has been
                                    ' recorded.
                                    If l1_t(44).text = "0" Then
                                        p_cons1(d)
                                    End If
                                    Dim arr
                                    arr = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                                    For LoopIndex = LBound(arr) To UBound(arr)
                                        ' arr has ten items, so LBound is 0 and UBound is 9, and
                                        ' the index is 9 + 1 + LoopIndex + 1, which gives 11 to
                                        ' 20. The ten pictures pt(11) to pt(20) are shown, made
                                        ' unclickable and raised above the cards pt(1) to pt(10),
                                        ' which covers them.
                                        pt(UBound(arr) + 1 + LoopIndex + 1).Visible = True
                                    Next
                                    For LoopIndex = LBound(arr) To UBound(arr)
                                        pt(UBound(arr) + 1 + LoopIndex + 1).Enabled = False
                                    Next
                                    For LoopIndex = LBound(arr) To UBound(arr)
                                        pt(UBound(arr) + 1 + LoopIndex + 1).bringtofront()
                                    Next
                                    mescola_carte(arr)
                                    ' A card turned over before the shuffle is not the one drawn.
                                    carta_girata1 = 0
                                    clic_carte1 = 0
                                    ' Disabling Shuffle here is what lets the next card click
                                    ' enable Record through the check further down.
                                    ct(1).Enabled = False
                                End If
                            End If
                        End If

                        ' Source "im" with index 1 to 10 is a click on one of the cards pt(1) to
                        ' pt(10); the covers pt(11) to pt(20) were disabled.
                        If a1 = "im" Then
                            If a2 = "mousedown" Then
                                If a3 >= 1 Then
                                    If a3 <= 10 Then
                                        Dim d As Object
                                        d = "Now record the card you turned over by clicking the 'Record' button. If you found the king, the box corresponding to the king will be colored; if you found the queen, the box corresponding to the queen will be colored."
                                        ' Compares the label text with 0 by implicit conversion.
                                        ' The hint shows only on the first card click of the first
                                        ' trial.
                                        If l1_t(44).text = 0 And clic_carte1 = 0 Then
                                            p_cons1(d)
                                        End If

                                        ' Raising the clicked card above its cover shows its face,
                                        ' and it stays shown until the next shuffle raises the
                                        ' covers again.
                                        pt(a3).bringtofront()
                                        clic_carte1 = clic_carte1 + 1
                                        ' Only the first card clicked since the last shuffle is
                                        ' kept in carta_girata1. Later clicks in the same trial
                                        ' turn cards over but do not change what is recorded.
                                        If clic_carte1 = 1 Then
                                            carta_girata1 = a3
                                        End If

                                        ' A card click before the first shuffle leaves Record off,
                                        ' because Shuffle is still enabled. After a shuffle,
                                        ' Shuffle stays off until Record is pressed, so Record can
                                        ' only be pressed once a card has been chosen.
                                        If ct(1).Enabled = False Then
                                            ct(2).Enabled = True
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If a1 = "c" Then
                            If a2 = "mousedown" Then
                                ' Source "c" with index 2 is the Record button ct(2).
                                If a3 = 2 Then
                                    Dim d As Object
                                    d = "Now, if you wish, turn over the other cards, then shuffle the cards again, choose any card and record the result. Continue in this way 10 times to see which card appears more frequently (below the two gray buttons there is a label showing the number of trials carried out at a given moment; when you reach 10, the program will notify you)."
                                    If l1_t(44).text = 0 Then
                                        p_cons1(d)
                                    End If

                                    Dim sta_dr_re, re_re As Integer, tt As Color
                                    ' Positions 1 to 8 are kings and fill the red row starting at
                                    ' box 1. Positions 9 and 10 are queens and fill the magenta
                                    ' row starting at box 21.
                                    If carta_girata1 >= 1 And carta_girata1 <= 8 Then
                                        sta_dr_re = 1
                                        re_re = 10
                                        tt = Color.Red

                                    End If

                                    If carta_girata1 >= 9 And carta_girata1 <= 10 Then
                                        sta_dr_re = 21
                                        re_re = 30
                                        tt = Color.Magenta

                                    End If

                                    ' tota counts the boxes already colored in the chosen row,
                                    ' which is the offset of the next free box. For example, a
                                    ' king with boxes 1 to 3 already red gives tota 3, so box 1 +
                                    ' 3 = 4 turns red; a queen with boxes 21 and 22 magenta colors
                                    ' box 23.
                                    Dim tota
                                    If sta_dr_re > 0 Then
                                        For LoopIndex = sta_dr_re To re_re
                                            If l1_t(LoopIndex).BackColor = tt Then
                                                tota += 1
                                            End If
                                        Next
                                    End If

                                    If carta_girata1 >= 1 Or carta_girata1 <= 8 Or carta_girata1 >= 9 Or carta_girata1 <= 10 Then
                                        l1_t(sta_dr_re + tota).BackColor = tt
                                    End If


                                    ' This resets for the next trial. Record turns off and Shuffle
                                    ' turns on, and carta_girata1 and clic_carte1 are cleared so
                                    ' the next trial's first click sets the card.
                                    ct(2).Enabled = False
                                    ct(1).Enabled = True
                                    ' The trial count written into l1_t(44) also switches off the
                                    ' step-1 hints, since they check for 0.
                                    prove1 = prove1 + 1
                                    l1_t(44).text = prove1
                                    carta_girata1 = 0
                                    clic_carte1 = 0
                                    ' After the tenth recorded trial p_inizio(3, True) is called.
                                    ' Case 3 below ends the exercise through fine() on an "inizio"
                                    ' input.
                                    If prove1 = 10 Then
                                        p_inizio(3, True)
                                    End If
                                End If
                            End If
                        End If

                    Case 3


                        If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()


                End Select

            ' The question step reads the box colors left by step 1, so those labels must still
            ' exist when it runs.
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Hides the cards pt(1) to pt(10) and their covers pt(11) to pt(20).
                            For LoopIndex = 1 To 20
                                pt(LoopIndex).Visible = False
                            Next
                            Dim c1, c2 As Object
                            c1 = "Answer the questions on the cards, remembering that probability is expressed as a fraction; for example, 3 tenths or 3 out of 10, which mean the same thing."
                            c2 = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(c1, 110, 12, 12, 9, True, c2, 2)
                            Dim conr_rosso
                            Dim conr_malva
                            conr_rosso = 0
                            conr_malva = 0
                            ' Counts red boxes (king draws) among 1 to 20 and magenta boxes (queen
                            ' draws) among 21 to 40. For example, ten trials with 7 kings and 3
                            ' queens give conr_rosso 7 and conr_malva 3.
                            For LoopIndex = 1 To 20
                                If l1_t(LoopIndex).BackColor = Color.Red Then
                                    conr_rosso += 1
                                End If
                            Next
                            For LoopIndex = 21 To 40
                                If l1_t(LoopIndex).BackColor = Color.Magenta Then
                                    conr_malva += 1
                                End If
                            Next
                            Dim d1, d2, d3, d4, d5, d6, d7, d8
                            d1 = "How many times did the king appear?"
                            d2 = "How many times did the queen appear?"
                            d3 = "When turning over a card, is it more likely that the king or the queen will appear? The "
                            d4 = "Is the probability of drawing the king 8 out of 10? True or false?"
                            d5 = "Is the probability of drawing the king 8? True or false?"
                            d6 = "Is the probability of drawing the queen 2 out of 10? True or false?"
                            d7 = "Is the probability of drawing the king 8 tenths? True or false?"
                            d8 = "Is the probability of drawing the queen 2 tenths? True or false?"
                            ' Lays out the eight questions d1 to d8 as yellow boxes in that order;
                            ' the answers below follow the same order.
                            p_t_7({30}, {550}, calc_posx(5, 68, 8, 1), calc_posy(130, 38, 8, 1), {d1, d2, d3, d4, d5, d6, d7, d8}, 12, {Color.Yellow})
                            Dim d9, d10
                            d9 = {1, 2, 3, 4, 5, 6, 7, 8}
                            ' Expected answers in question order, paired with the positions in d9.
                            ' The two counts become text in the String array, so 7 kings expects
                            ' the answer "7". The rest expect "king", then True, False, True,
                            ' True, True for d4 to d8.
                            d10 = New String() {conr_rosso, conr_malva, "king", "True", "False", "True", "True", "True"}
                            att_scrivi_tab_ucase_t_3(d10, d9, Cards, True)

                        End If

                    ' Every input after the table has been set up goes to att_scrivi_tab_ucase_t_3
                    ' with all arguments 0.
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Follows the same flow as exercise 1 but uses its own carta_girata2, clic_carte2 and prove2,
    ''' so the two exercises do not share trial state. The deck here has 6 kings and 4 jesters.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim c1, c2 As Object

                            c1 = "These cards represent two characters from the castle: the king and the jester. The king is represented on 6 cards and the jester on 4. Now turn over and shuffle the ten cards by clicking the 'Shuffle' button."
                            c2 = ""
                            p_cons8(c1, 120, 12, 12, 9, True, c2, 0)
                            ' Positions 1 to 6 get the king code and 7 to 10 get a different code,
                            ' matching the 6 kings and 4 jesters in the text. The split at 6/7
                            ' below must match this.
                            p_carte(5, 270, 1.2, 5, 2, 110, 150, {291, 291, 291, 291, 291, 291, 292, 292, 292, 292})
                            For LoopIndex = 1 To 10
                                pt(LoopIndex).backcolor = Color.White
                            Next
                            p_c({25}, {120}, {"Shuffle", "Record"}, calc_posx(380, 70, 2, 1), calc_posy(430, 40, 2, 1), {Color.DarkGray}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            p_l1_11({25}, {25}, {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, calc_posx(70, 24, 2, 20), calc_posy(430, 24, 2, 20), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {1}, {1}, {Color.Black}, {Color.Transparent})
                            ' As in exercise 1, the counter "0" becomes l1_t(44), after the 40
                            ' boxes.
                            p_l1_11({25}, {70, 70, 70, 40}, {"King ", "Jester ", "Trial No.", "0"}, {1, 1, 380, 450}, {430, 454, 510, 510}, {New Font("arial", 10 * FontScale, FontStyle.Bold)}, {1, 1, 1, 2}, {0}, {Color.Black}, {Color.Transparent})
                            For LoopIndex = 11 To 20
                                l1_t(LoopIndex).Visible = False
                            Next
                            For LoopIndex = 31 To 40
                                l1_t(LoopIndex).Visible = False
                            Next
                            ' Resets exercise-2 state; exercise 1's fields are left as they are.
                            carta_girata2 = 0
                            clic_carte2 = 0
                            prove2 = 0
                            ct(2).Enabled = False
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = False
                            sotto_es = 2
                        End If

                    Case 2
                        Dim a1, a2, a3, a4, a5 As Object
                        a1 = memorizza(, , , , , , , , , , , True)
                        a2 = memorizza(, , , , , , , , , , , , , True)
                        ' a3 carries the button or card index that the checks below compare
                        ' against.
                        a3 = memorizza(, , , , , , , , True)
                        a4 = memorizza(, , , , , , , , , True)
                        a5 = memorizza(, , , , , , , , , , True)

                        If a1 = "c" Then
                            If a2 = "mousedown" Then
                                ' Shuffle button: covers the cards with pt(11) to pt(20) and
                                ' resets the chosen card, as in exercise 1.
                                If a3 = 1 Then
                                    Dim d As Object

                                    d = "These are the same cards as before, shuffled and dealt face down. Turn over any card you choose by clicking on it."
                                    If l1_t(44).text = "0" Then
                                        p_cons1(d)
                                    End If
                                    Dim arr
                                    arr = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                                    For LoopIndex = LBound(arr) To UBound(arr)
                                        pt(UBound(arr) + 1 + LoopIndex + 1).Visible = True
                                    Next
                                    For LoopIndex = LBound(arr) To UBound(arr)
                                        pt(UBound(arr) + 1 + LoopIndex + 1).Enabled = False
                                    Next
                                    For LoopIndex = LBound(arr) To UBound(arr)
                                        pt(UBound(arr) + 1 + LoopIndex + 1).bringtofront()
                                    Next
                                    mescola_carte(arr)
                                    ' A card turned over before this shuffle is not counted as the
                                    ' draw.
                                    carta_girata2 = 0
                                    clic_carte2 = 0
                                    ct(1).Enabled = False
                                End If
                            End If
                        End If

                        If a1 = "im" Then
                            If a2 = "mousedown" Then
                                If a3 >= 1 Then
                                    If a3 <= 10 Then
                                        Dim d As Object
                                        d = "Now record the card you turned over by clicking the 'Record' button. If you found the king, the box corresponding to the king will be colored; if you found the jester, the box corresponding to the jester will be colored."

                                        If l1_t(44).text = 0 And clic_carte2 = 0 Then
                                            p_cons1(d)
                                        End If

                                        pt(a3).bringtofront()
                                        clic_carte2 = clic_carte2 + 1
                                        ' Only the first card clicked since the last shuffle is
                                        ' kept for recording.
                                        If clic_carte2 = 1 Then
                                            carta_girata2 = a3
                                        End If

                                        ' Record opens only after a shuffle, as in exercise 1.
                                        If ct(1).Enabled = False Then
                                            ct(2).Enabled = True
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If a1 = "c" Then
                            If a2 = "mousedown" Then
                                If a3 = 2 Then
                                    Dim d As Object
                                    d = "Now, if you wish, turn over the other cards, then shuffle the cards again, choose any card and record the result. Continue in this way 10 times to see which card appears more frequently (below the two gray buttons there is a label showing the number of trials carried out at any given moment; when you reach 10, the program will notify you)."
                                    If l1_t(44).text = 0 Then
                                        p_cons1(d)
                                    End If

                                    Dim sta_dr_re, re_re As Integer, tt As Color
                                    ' Positions 1 to 6 are kings (red row from box 1) and 7 to 10
                                    ' are jesters (magenta row from box 21). For example, a card
                                    ' at position 7 is a jester.
                                    If carta_girata2 >= 1 And carta_girata2 <= 6 Then
                                        sta_dr_re = 1
                                        re_re = 10
                                        tt = Color.Red
                                    End If

                                    If carta_girata2 >= 7 And carta_girata2 <= 10 Then
                                        sta_dr_re = 21
                                        re_re = 30
                                        tt = Color.Magenta
                                    End If

                                    ' For example, a jester with boxes 21 and 22 already magenta
                                    ' gives tota 2 and colors box 23.
                                    Dim tota
                                    If sta_dr_re > 0 Then
                                        For LoopIndex = sta_dr_re To re_re
                                            If l1_t(LoopIndex).BackColor = tt Then
                                                tota += 1
                                            End If
                                        Next
                                    End If

                                    If carta_girata2 >= 1 Or carta_girata2 <= 8 Or carta_girata2 >= 9 Or carta_girata2 <= 10 Then
                                        l1_t(sta_dr_re + tota).BackColor = tt
                                    End If


                                    ' Re-arms Shuffle, blocks Record and clears the chosen card
                                    ' for the next trial.
                                    ct(2).Enabled = False
                                    ct(1).Enabled = True
                                    prove2 = prove2 + 1
                                    l1_t(44).text = prove2
                                    carta_girata2 = 0
                                    clic_carte2 = 0
                                    ' After ten trials the same p_inizio(3, True) call as in
                                    ' exercise 1 leads to Case 3 and fine().
                                    If prove2 = 10 Then
                                        p_inizio(3, True)
                                    End If
                                End If
                            End If
                        End If

                    Case 3
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
                End Select

            ' Builds the same question table as exercise 1, with magenta boxes now counting jester
            ' draws.
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For LoopIndex = 1 To 20
                                pt(LoopIndex).Visible = False
                            Next
                            Dim c1, c2 As Object
                            c1 = "Answer the questions on the cards, remembering that probability is expressed as a fraction; for example, 3 tenths or 3 out of 10, which mean the same thing."
                            c2 = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(c1, 110, 12, 12, 9, True, c2, 2)
                            Dim conr_rosso
                            Dim conr_malva
                            conr_rosso = 0
                            conr_malva = 0
                            ' For example, 6 kings and 4 jesters over ten trials give conr_rosso 6
                            ' and conr_malva 4.
                            For LoopIndex = 1 To 20
                                If l1_t(LoopIndex).BackColor = Color.Red Then
                                    conr_rosso += 1
                                End If
                            Next
                            For LoopIndex = 21 To 40
                                If l1_t(LoopIndex).BackColor = Color.Magenta Then
                                    conr_malva += 1
                                End If
                            Next
                            Dim d1, d2, d3, d4, d5, d6, d7, d8
                            d1 = "How many times did the king appear?"
                            d2 = "How many times did the jester appear?"
                            d3 = "When turning over a card, is it more likely that the king or the jester will appear? The "
                            d4 = "The probability of drawing the king is 6 out of 10. True or false?"
                            d5 = "The probability of drawing the king is 6. True or false?"
                            d6 = "The probability of drawing the jester is 4 out of 10. True or false?"
                            d7 = "The probability of drawing the king is 6 tenths. True or false?"
                            d8 = "The probability of drawing the jester is 4 tenths. True or false?"
                            p_t_7({30}, {550}, calc_posx(5, 68, 8, 1), calc_posy(130, 38, 8, 1), {d1, d2, d3, d4, d5, d6, d7, d8}, 12, {Color.Yellow})
                            Dim d9, d10
                            d9 = {1, 2, 3, 4, 5, 6, 7, 8}
                            ' Same answer pattern as exercise 1. Only the two counts depend on
                            ' this run.
                            d10 = New String() {conr_rosso, conr_malva, "king", "True", "False", "True", "True", "True"}
                            att_scrivi_tab_ucase_t_3(d10, d9, Cards, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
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
    ''' If MainForm.rit is hidden, p_schermo is called. If it is visible, n_intervento is cleared,
    ''' scarica_tutto runs and ritorno re-enters the current exercise at its current ActiveStep and
    ''' sotto_es.
    ''' </summary>
    Sub inizio()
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
    ''' Only exercises 1 and 2 get the value 2 and the rest get 0. ult_eserc = 2 marks exercise 2 as
    ''' the last one.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 2
        eserc(2) = 2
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

        ' Setting esercx and every step counter to 1 before prep_intervento means the first
        ' dispatch runs exercise 1's setup.
        ult_eserc = 2
        esercx = 1
        'esercx esercizio corrente
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0

        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: esercx 1 gives 2 - 1 = 1, and
        ' esercx 2 gives 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1 to 12 matches no case, so nothing is called.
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
