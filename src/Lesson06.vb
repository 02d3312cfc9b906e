''' <summary>
''' Runs a lesson of six two-step money problems. Each problem is one routine that is entered again
''' on every interaction and chooses what to do from ActiveStep and sotto_es. prep_int sets how many
''' steps each exercise has, resets the counters and hands over to prep_intervento. inizio either
''' shows the start screen or clears the screen and resumes. ritorno updates the remaining-exercise
''' counter and dispatches on esercx to the current exercise. Every exercise runs the same six
''' steps: show the problem, take the first operation, take the second operation, fill the first
''' answer gap, fill the second answer gap, and show the closing message.
''' </summary>
Module Lesson06
    ''' <summary>
    ''' Ballpoint-pen problem. The first operation is 0.4-0.3=0.1 and the second is 0.1x10=1. The
    ''' two answers typed into the sentences are "0.1" and "1". Exercises 2 to 6 copy this step
    ''' layout; only the texts, resource names, font sizes and expected strings change, so a change
    ''' to the flow has to be repeated in all six.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep chooses the stage from 1 to 6. Any other value matches no Case, so the call
        ' does nothing.
        Select Case ActiveStep
            Case 1
                ' sotto_es 1 is the first entry into a step, and it is the only branch that runs
                ' setup. Any larger value is a repeat entry into the same step. A value of 0 or
                ' below matches neither Case and does nothing.
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with its first eleven arguments omitted and True in
                        ' the twelfth position. Setup runs only when it returns "inizio". Any
                        ' other string matches no Case in this inner Select, so that entry does
                        ' nothing.
                        Select Case memorizza(, , , , , , , , , , , True)
                            ' On first entry, step 1 shows the 'Continue' instruction through
                            ' p_cons8 and loads the problem text through p_rtb2 with the pair
                            ' "probl_07" and "f.i.n.e.07". Exercise N of this module uses suffix
                            ' N+6, so esercizio03 loads "probl_09" and esercizio06 loads
                            ' "probl_12".
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                '************************************************
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_07", "f.i.n.e.07")
                                ' Creates the two white boxes, one for each entry of {350, 400}
                                ' and of the pair of empty strings. The prompts in steps 2 and 3
                                ' call them the first and the second white box, and pass box
                                ' numbers 1 and 2 to match.
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18) 'chage 2dd 3sd 4dt 5st
                                ' Each yellow sentence holds a '.......' gap. Steps 4 and 5 fill
                                ' the first gap through Cards(1) and the second through Cards(2).
                                ' The order of these two strings must therefore stay in line with
                                ' those indices and with the answer suffixes.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" For each ballpoint pen he earns ....... euros.", " In total he earns ....... euros."}, 14, {Color.Yellow})
                                ' Captions for the operation rows and the answer rows, one for
                                ' each entry of {330, 500}.
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                ' Step 1 takes no typed answer. att_niente is used on the first
                                ' entry and on every repeat entry.
                                att_niente()
                        End Select
                    Case Is > 1
                        ' A repeat entry in step 1 redraws nothing and only repeats the no-input
                        ' action.
                        att_niente()
                End Select
            ' Step 2 takes the first operation, written without units, into the first white box.
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the first operation with its result in the first white box and then press 'Enter' (do not include the units in the operation).")
                                ' The list holds a single string because a subtraction has only
                                ' one valid order. The second argument, 1, picks the first white
                                ' box. The result 0.1 is the value the student must type again in
                                ' step 4.
                                att_scrivi_etich_mult_spazio_t2_3({"0.4-0.3=0.1"}, 1, True)
                        End Select
                    Case Is > 1
                        ' A repeat entry passes 0, 0, 0 instead of the answer list, box number and
                        ' flag. The expected text is therefore supplied only on the first entry of
                        ' the step.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            ' Step 3 takes the second operation into the second white box.
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the second operation with its result in the second white box and then press 'Enter'.")
                                ' Both factor orders are listed because multiplication commutes.
                                ' The sign is the letter x, and the result 1 is the step 2 result
                                ' 0.1 times 10.
                                att_scrivi_etich_mult_spazio_t2_3({"0.1x10=1", "10x0.1=1"}, 2, True)
                        End Select
                    Case Is > 1
                        ' The repeat entry again passes zeros, the same as in step 2.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            ' Step 4 fills the gap in the first yellow sentence.
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "0.1" is the result of the step 2 subtraction. It goes into
                                ' Cards(1), and " euros." is the text that follows it, matching
                                ' the ending of the first sentence.
                                att_scrivi_etich_mezzo_t("0.1", Cards(1), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Unlike steps 2 and 3, the repeat entry passes the full arguments again.
                        ' The expected "0.1", the card, the suffix and 7 must be kept identical in
                        ' both calls, or first and later entries will disagree.
                        att_scrivi_etich_mezzo_t("0.1", Cards(1), " euros.", 7, True)
                End Select
            ' Step 5 fills the gap in the second yellow sentence.
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "1" is the step 3 product, 0.1 x 10, written without a decimal
                                ' part. It goes into Cards(2).
                                att_scrivi_etich_mezzo_t("1", Cards(2), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must repeat the first-entry arguments exactly, the same as in step 4.
                        att_scrivi_etich_mezzo_t("1", Cards(2), " euros.", 7, True)
                End Select
            ' Step 6 shows only the closing message.
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("The problem is finished, you may proceed.")
                                ' No answer is taken at the end either; att_niente is used on
                                ' first and repeat entries.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Greengrocer problem with whole numbers: 4-3=1 per kilogram, then 1x7=7 in total. The answers
    ''' "1" and "7" reuse these two results.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Same first-entry gate as in every step of esercizio01.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                '************************************************
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_08", "f.i.n.e.08")
                                ' Creates the same two white boxes as in esercizio01.
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18) 'chage 2dd 3sd 4dt 5st
                                ' The first sentence ends with "euros for each kilogram.", so the
                                ' step 4 suffix differs from the plain " euros." used elsewhere.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" The greengrocer earns ....... euros for each kilogram.", " The greengrocer earns a total of ....... euros."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                ' Step 1 takes no typed answer here either.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the first operation with its result in the first white box and then press 'Enter' (do not include the units in the operation).")
                                ' One order only, because this is a subtraction. The result 1
                                ' feeds both the step 3 product and the step 4 answer.
                                att_scrivi_etich_mult_spazio_t2_3({"4-3=1"}, 1, True)
                        End Select
                    Case Is > 1
                        ' Zeros on repeat entry, so the answer list is supplied only on the first
                        ' entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the second operation with its result in the second white box and then press 'Enter'.")
                                ' Both orders of 1 x 7 are listed as accepted. The result 7 is the
                                ' total asked for in the second sentence.
                                att_scrivi_etich_mult_spazio_t2_3({"1x7=7", "7x1=7"}, 2, True)
                        End Select
                    Case Is > 1
                        ' Same zero-argument repeat as in step 2.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' The suffix " euros for each kilogram." must match the text after
                                ' the first gap in the sentence shown in step 1. The same
                                ' arguments are repeated on later entries.
                                att_scrivi_etich_mezzo_t("1", Cards(1), " euros for each kilogram.", 7, True)
                        End Select
                    Case Is > 1
                        ' Identical to the first-entry call, so every entry expects "1".
                        att_scrivi_etich_mezzo_t("1", Cards(1), " euros for each kilogram.", 7, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "7" is the product 1 x 7 from step 3, placed in Cards(2).
                                att_scrivi_etich_mezzo_t("7", Cards(2), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Repeats the step 5 arguments unchanged.
                        att_scrivi_etich_mezzo_t("7", Cards(2), " euros.", 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("The problem is finished, you may proceed.")
                                ' Closing step with no input.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Soap problem: 0.9-0.2=0.7 per bar, then 0.7x10=7 for the 10 bars named in the second
    ''' sentence. The answers are "0.7" and "7".
    ''' </summary>
    Private Sub esercizio03()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                '************************************************
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_09", "f.i.n.e.09")
                                ' Same white-box layout as the earlier exercises.
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18) 'chage 2dd 3sd 4dt 5st
                                ' The 10 in the second sentence is the multiplier used in step 3.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" The cost for each bar of soap is ....... euros.", " The cost for 10 bars of soap is ....... euros."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                ' No typed input in step 1.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the first operation with its result in the first white box and then press 'Enter' (do not include the units in the operation).")
                                ' Single subtraction string. Its result 0.7 is both the step 3
                                ' factor and the step 4 answer.
                                att_scrivi_etich_mult_spazio_t2_3({"0.9-0.2=0.7"}, 1, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry, the same as in the other exercises.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the second operation with its result in the second white box and then press 'Enter'.")
                                ' Both orders are accepted. 0.7 x 10 gives 7, written without a
                                ' decimal part.
                                att_scrivi_etich_mult_spazio_t2_3({"0.7x10=7", "10x0.7=7"}, 2, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "0.7" is the unit cost from step 2 and goes into the first
                                ' sentence gap.
                                att_scrivi_etich_mezzo_t("0.7", Cards(1), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("0.7", Cards(1), " euros.", 7, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "7" is the step 3 product, placed in Cards(2).
                                att_scrivi_etich_mezzo_t("7", Cards(2), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("7", Cards(2), " euros.", 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("The problem is finished, you may proceed.")
                                ' Closing step with no input.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Newspaper problem: 0.8-0.2=0.6 per copy, then 0.6x100=60 for the 100 copies named in the
    ''' second sentence. The answers are "0.6" and "60".
    ''' </summary>
    Private Sub esercizio04()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                '************************************************
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_10", "f.i.n.e.10")
                                ' Same white-box layout.
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18) 'chage 2dd 3sd 4dt 5st
                                ' The 100 in the second sentence is the step 3 multiplier.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" At the newsvendor, one newspaper costs ....... euros.", " At the newsvendor, 100 newspapers cost ....... euros."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                ' No typed input in step 1.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the first operation with its result in the first white box and then press 'Enter' (do not include the units in the operation).")
                                ' Single subtraction string, giving 0.6.
                                att_scrivi_etich_mult_spazio_t2_3({"0.8-0.2=0.6"}, 1, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the second operation with its result in the second white box and then press 'Enter'.")
                                ' Both factor orders are accepted. 0.6 x 100 = 60 is written as a
                                ' whole number.
                                att_scrivi_etich_mult_spazio_t2_3({"0.6x100=60", "100x0.6=60"}, 2, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "0.6" from step 2 fills the first gap.
                                att_scrivi_etich_mezzo_t("0.6", Cards(1), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("0.6", Cards(1), " euros.", 7, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "60" from step 3 fills the second gap.
                                att_scrivi_etich_mezzo_t("60", Cards(2), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("60", Cards(2), " euros.", 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("The problem is finished, you may proceed.")
                                ' Closing step with no input.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Bottled-water problem. The first operation is an addition, 0.6+0.1=0.7, then 0.7x100=70. The
    ''' answers are "0.7" and "70".
    ''' </summary>
    Private Sub esercizio05()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                '************************************************
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_11", "f.i.n.e.11")
                                ' Same white-box layout.
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18) 'chage 2dd 3sd 4dt 5st
                                ' Passes 10 as the sentence size where exercises 1 to 4 pass 14.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" The supermarket must sell a bottle of mineral water for ....... euros.", " From the sale of 100 bottles, they obtain ....... euros."}, 10, {Color.Yellow})
                                ' Captions are plural here, "Operations" and "Answers", unlike
                                ' exercises 1 to 4.
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answers"}, 10, {Color.LightCyan})
                                ' No typed input in step 1.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the first operation with its result in the first white box and then press 'Enter' (do not include the units in the operation).")
                                ' Because this step is an addition, both orders, 0.6+0.1 and
                                ' 0.1+0.6, are listed. The exercises that subtract give only one.
                                att_scrivi_etich_mult_spazio_t2_3({"0.6+0.1=0.7", "0.1+0.6=0.7"}, 1, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the second operation with its result in the second white box and then press 'Enter'.")
                                ' Both orders are accepted. 0.7 x 100 gives 70.
                                att_scrivi_etich_mult_spazio_t2_3({"0.7x100=70", "100x0.7=70"}, 2, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "0.7" is the sum from step 2.
                                att_scrivi_etich_mezzo_t("0.7", Cards(1), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("0.7", Cards(1), " euros.", 7, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "70" is the step 3 product.
                                att_scrivi_etich_mezzo_t("70", Cards(2), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("70", Cards(2), " euros.", 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("The problem is finished, you may proceed.")
                                ' Closing step with no input.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Ham problem: 1.8+0.2=2 euros per hg, then 2x4=8 for 4 hg. The answers are "2" and "8", both
    ''' written without decimals.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 1, True, "", 3)
                                '************************************************
                                p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_12", "f.i.n.e.12")
                                ' Same white-box layout.
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18) 'chage 2dd 3sd 4dt 5st
                                ' Passes 12 as the sentence size, between the 14 of exercises 1 to
                                ' 4 and the 10 of exercise 5.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" The supermarket must sell ham for ....... euros per hg.", " From the sale of 4 hg of ham, they obtain ....... euros."}, 12, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answers"}, 10, {Color.LightCyan})
                                ' No typed input in step 1.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the first operation with its result in the first white box and then press 'Enter' (do not include the units in the operation).")
                                ' Both addition orders are accepted. The sum 1.8 + 0.2 is written
                                ' as "2", not "2.0".
                                att_scrivi_etich_mult_spazio_t2_3({"1.8+0.2=2", "0.2+1.8=2"}, 1, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("Write the second operation with its result in the second white box and then press 'Enter'.")
                                ' Both orders of 2 x 4 are accepted, giving 8.
                                att_scrivi_etich_mult_spazio_t2_3({"2x4=8", "4x2=8"}, 2, True)
                        End Select
                    Case Is > 1
                        ' Zero-argument repeat entry.
                        att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' The suffix " euros per hg." must match the ending of the first
                                ' sentence shown in step 1.
                                att_scrivi_etich_mezzo_t("2", Cards(1), " euros per hg.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("2", Cards(1), " euros per hg.", 7, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons3("Complete the box with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "8" is the step 3 product, placed in Cards(2).
                                att_scrivi_etich_mezzo_t("8", Cards(2), " euros.", 7, True)
                        End Select
                    Case Is > 1
                        ' Must match the first-entry arguments.
                        att_scrivi_etich_mezzo_t("8", Cards(2), " euros.", 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '********************************************
                                'cons1 e cons3 sono commessi per 6.04         
                                p_cons1("The problem is finished, you may proceed.")
                                ' Closing step with no input.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 7 to 12 have empty bodies. prep_int gives them 0 in eserc and sets ult_eserc to 6.
    ''' ritorno still dispatches to them for esercx 7 to 12, and that dispatch has no effect.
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
    ''' <summary>
    ''' Chooses its action from whether MainForm.rit is visible. Visible is a Boolean, so the If and
    ''' ElseIf together cover every case.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            ' While rit is hidden, only p_schermo runs; no counters are touched.
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            ' n_intervento is cleared before scarica_tutto and ritorno, so both run with it at 0.
            n_intervento = 0
            scarica_tutto()
            ' Called after scarica_tutto, so the current exercise is re-entered with the esercx,
            ' ActiveStep and sotto_es values it already holds.
            ritorno()
        End If

    End Sub
    ''' <summary>
    ''' Sets the lesson's starting state, then calls prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(1) to eserc(6) are 6, matching the six ActiveStep cases in each of esercizio01 to
        ' esercizio06.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 6
        eserc(4) = 6
        eserc(5) = 6
        eserc(6) = 6
        ' 0 for exercises 7 to 12, whose routines have empty bodies.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise with steps. ritorno subtracts esercx from it for the
        ' on-screen counter: 6 - 1 = 5 at the start.
        ult_eserc = 6
        ' Start at exercise 1, step 1, first entry, so the "inizio" setup path of esercizio01 runs
        ' on the first dispatch.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        ' sotto_sotto_es and NumberOfItems are reset here even though no routine in this module
        ' reads them.
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' Called after every field above is assigned, so any read of them inside prep_intervento
        ' sees these starting values.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper that lets outside code reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Refreshes the remaining-exercise count and re-enters the current exercise routine.
    ''' </summary>
    Private Sub ritorno()
        ' Shows ult_eserc minus esercx. With ult_eserc at 6, esercx 1 shows 5 and esercx 6 shows
        ' 0. The Integer result is assigned to a text property through VB's implicit conversion to
        ' String.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so only the counter changes.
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
