' Builds a place-value lesson of seven exercises: five match labels against a shuffled right
' column, and two convert between number words and digits. prep_int turns on exercises 1 to 7 in
' eserc, sets ult_eserc to 7 and resets the step counters before calling prep_intervento. ritorno
' then picks the esercizioNN routine by esercx and refreshes the remaining-count display. Each
' exercise acts only while ActiveStep is 1; it draws its layout on sub-step 1 when the stored tag
' is "inizio" and repeats its answer call on later sub-steps.
Option Explicit On
Module Lesson21
    Private Sub esercizio01()
        If ActiveStep = 1 Then
            Select Case sotto_es
                Case 1
                    ' memorizza is called twice, with only the twelfth optional argument set and
                    ' then with only the fourteenth; the tag from the first call decides whether
                    ' the screen is built.
                    Dim tag As Object = memorizza(, , , , , , , , , , , True)
                    Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                    ' The prompt, the column and the answer order are set up only when the tag
                    ' equals "inizio", so other tags on sub-step 1 leave the screen as it is.
                    If tag = "inizio" Then
                        ' Scrivi e disegna gli assi
                        p_cons8("Match each numerical quantity with its corresponding mathematical symbol.", 90, 18, 12, 1, True,
                        spieg_ass, 2)
                        ' The right column is ias_dx reordered by the index list below as t, tk,
                        ' h, u, k, M, hk, so the answers do not sit opposite their labels.
                        Dim ias_dx As Object = New String() {"u", "t", "h", "k", "tk", "hk", "M"}
                        p_ass_vert_l2_12(10, 160, 250, 70, 30, 380, 60, 14,
                        New String() {"units =", "tens =", "hundreds =", "thousands =", "tens of thousands =", "hundreds of thousands =", "millions ="},
                            New Object() {ias_dx(1), ias_dx(4), ias_dx(2), ias_dx(0), ias_dx(3), ias_dx(6), ias_dx(5)},
                            New System.Drawing.Color() {Color.Yellow},
                            New System.Drawing.Color() {Color.Magenta, Color.Green, Color.Magenta, Color.Magenta})
                        ' Each value names the left row that the right item in the same place
                        ' belongs to: right item 1 (t) goes with row 2 (tens), item 2 (tk) with
                        ' row 5, item 4 (u) with row 1, and item 6 (M) with row 7.
                        att_ass_l2(2, 5, 3, 1, 4, 7, 6)
                    End If
                Case Is > 1
                    ' Later sub-steps pass the same seven-value order as the first sub-step.
                    att_ass_l2(2, 5, 3, 1, 4, 7, 6)
            End Select
        End If
    End Sub
    Private Sub esercizio02()
        If ActiveStep = 1 Then
            Select Case sotto_es
                Case 1
                    Dim tag As Object = memorizza(, , , , , , , , , , , True)
                    Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                    If tag = "inizio" Then
                        ' Scrivi e disegna gli assi
                        p_cons8("Indicate how many units these symbols correspond to.", 90, 18, 12, 1, True,
                        spieg_ass, 2)
                        ' Shown on the right in the order 1; 1,000,000; 100,000; 10; 10,000; 100;
                        ' 1,000, taken from the index list below.
                        Dim ias_dx As Object = New String() {"10", "1", "100", "10,000", "1,000,000", "1,000", "100,000"}
                        p_ass_vert_l2_12(10, 160, 80, 150, 30, 380, 60, 14,
                        New String() {"t =", "u =", "h =", "tk =", "M =", "k =", "hk ="},
                            New Object() {ias_dx(1), ias_dx(4), ias_dx(6), ias_dx(0), ias_dx(3), ias_dx(2), ias_dx(5)},
                            New System.Drawing.Color() {Color.Yellow},
                            New System.Drawing.Color() {Color.Magenta})
                        ' Traced against the left labels: "1" goes with u= (row 2), "1,000,000"
                        ' with M= (row 5), "100,000" with hk= (row 7), and "10" with t= (row 1),
                        ' which gives 2, 5, 7, 1, 4, 3, 6.
                        att_ass_l2(2, 5, 7, 1, 4, 3, 6)
                    End If
                Case Is > 1
                    att_ass_l2(4, 5, 2, 3, 1)
            End Select
        End If
    End Sub
    Private Sub esercizio03()
        If ActiveStep = 1 Then
            Select Case sotto_es
                Case 1
                    Dim tag As Object = memorizza(, , , , , , , , , , , True)
                    Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                    If tag = "inizio" Then
                        ' Scrivi e disegna gli assi
                        p_cons8("Put these symbols in order of magnitude, starting from the smallest.", 90, 18, 12, 1, True,
                        spieg_ass, 2)
                        Dim ias_dx As Object = New String() {"u", "t", "h", "k", "tk", "hk", "M"}
                        ' The left labels are just the ranks 1 to 7, so a right item's correct row
                        ' is its rank from smallest to largest.
                        p_ass_vert_l2_12(10, 160, 80, 80, 30, 280, 60, 14,
                        New String() {"1", "2", "3", "4", "5", "6", "7"},
                            New Object() {ias_dx(1), ias_dx(4), ias_dx(6), ias_dx(0), ias_dx(3), ias_dx(2), ias_dx(5)},
                            New System.Drawing.Color() {Color.Yellow},
                            New System.Drawing.Color() {Color.Magenta})
                        ' The right column reads t, tk, M, u, k, h, hk, and their ranks by
                        ' magnitude (t is 2nd, tk 5th, M 7th, u 1st) give this order.
                        att_ass_l2(2, 5, 7, 1, 4, 3, 6)
                    End If
                Case Is > 1
                    att_ass_l2(4, 5, 2, 3, 1)
            End Select
        End If
    End Sub
    Private Sub esercizio04()
        If ActiveStep = 1 Then
            Select Case sotto_es
                Case 1
                    Dim tag As Object = memorizza(, , , , , , , , , , , True)
                    Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                    If tag = "inizio" Then
                        ' Scrivi e disegna gli assi
                        p_cons8("Match each number with its corresponding decomposition.", 90, 18, 12, 1, True,
                        spieg_ass, 2)
                        Dim ias_dx As Object = New String() {"2t+3u", "2h+3t", "2k+3h", "2tk+3k", "2hk+3tk", "2M+3hk", "2M+3tk"}
                        ' The last two left values, 2,300,000 and 2,030,000, both start with 2M,
                        ' so the pupil must tell 3hk apart from 3tk.
                        p_ass_vert_l2_12(10, 160, 150, 150, 30, 320, 60, 14,
                        New String() {"23=", "230=", "2,300=", "23,000=", "230,000=", "2,300,000=", "2,030,000="},
                            New Object() {ias_dx(1), ias_dx(4), ias_dx(6), ias_dx(0), ias_dx(3), ias_dx(2), ias_dx(5)},
                            New System.Drawing.Color() {Color.Yellow},
                            New System.Drawing.Color() {Color.Magenta})
                        ' With the right column 2h+3t, 2hk+3tk, 2M+3tk, 2t+3u, the first item
                        ' equals 230 (row 2), the second 230,000 (row 5), the third 2,030,000 (row
                        ' 7) and the fourth 23 (row 1).
                        att_ass_l2(2, 5, 7, 1, 4, 3, 6)
                    End If
                Case Is > 1
                    att_ass_l2(4, 5, 2, 3, 1)
            End Select
        End If
    End Sub
    Private Sub esercizio05()
        If ActiveStep = 1 Then
            Select Case sotto_es
                Case 1
                    Dim tag As Object = memorizza(, , , , , , , , , , , True)
                    Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                    If tag = "inizio" Then
                        ' Scrivi e disegna gli assi
                        p_cons8("Match each decomposition with its corresponding number.", 90, 18, 12, 1, True,
                        spieg_ass, 2)
                        ' These are reordered through the same index list as in the previous
                        ' exercises, which is why the answer order below is the same.
                        Dim ias_dx As Object = New String() {"350", "35", "3,500", "350,000", "35,000", "3,500,000", "3,050,000"}
                        p_ass_vert_l2_12(10, 160, 150, 150, 30, 320, 60, 14,
                        New String() {"3h+5da=", "3da+5u=", "3k+5h=", "3hk+5dak=", "3dak+5k=", "3M+5hk=", "3M+5dak="},
                            New Object() {ias_dx(1), ias_dx(4), ias_dx(6), ias_dx(0), ias_dx(3), ias_dx(2), ias_dx(5)},
                            New System.Drawing.Color() {Color.Yellow},
                            New System.Drawing.Color() {Color.Magenta})
                        att_ass_l2(2, 5, 7, 1, 4, 3, 6)
                    End If
                Case Is > 1
                    att_ass_l2(4, 5, 2, 3, 1)
            End Select
        End If
    End Sub
    Private Sub esercizio06()
        If ActiveStep = 1 Then
            Select Case sotto_es
                Case 1
                    Dim tag As Object = memorizza(, , , , , , , , , , , True)
                    Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                    If tag = "inizio" Then
                        ' Unlike the matching exercises, this prompt passes 6 and spieg_scrivi
                        ' with a final 1, and no axis drawing follows.
                        p_cons8("Write the number in digits, separating the thousands with a comma as in the example.", 90, 18, 12, 6, True,
                        spieg_scrivi, 1)
                        ' Eight strings are laid out, with 8 also given to calc_posx and
                        ' calc_posy; the first string is a solved example and the other seven end
                        ' in "=" for the pupil to complete.
                        p_t(New Integer() {34},
                            New Integer() {550},
                            New String() {"one million two hundred fifty thousand = 1,250,000", "twenty‑five thousand =", "one hundred thirty‑six thousand =", "two hundred five thousand =", "one million three hundred six thousand =", "two million four hundred nine thousand =", "two hundred seventy thousand =", "three hundred eighty‑three thousand ="},
                            calc_posx(5, 105, 8, 1), calc_posy(110, 60, 8, 1),
                            New System.Drawing.Color() {Color.Yellow},
                            New System.Drawing.Color() {Color.Black},
                            New System.Drawing.Font() {New System.Drawing.Font("Arial", 18 * FontScale, FontStyle.Bold)})
                        ' The answers belong to rows 2 to 8, so the solved example in row 1 gets
                        ' no answer.
                        Dim ias_ltt() As Integer = {2, 3, 4, 5, 6, 7, 8}
                        ' The answers follow the row order of the strings above: row 2,
                        ' "twenty‑five thousand", expects "25,000", and row 5 expects "1,306,000".
                        Dim ias_tt() As String = {"25,000", "136,000", "205,000", "1,306,000", "2,409,000", "270,000", "383,000"}
                        att_scrivi_tab_t_3(ias_tt, ias_ltt, Cards, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub
    Private Sub esercizio07()
        If ActiveStep = 1 Then
            Select Case sotto_es
                Case 1
                    Dim tag As Object = memorizza(, , , , , , , , , , , True)
                    Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
                    If tag = "inizio" Then
                        p_cons8("Write the number in words as in the example.", 90, 18, 12, 6, True,
                        spieg_scrivi, 1)
                        p_t(New Integer() {34},
                            New Integer() {550},
                            New String() {"2,230,000 = two million two hundred thirty thousand", "36,000 =", "436,000 =", "302,000 =", "4,200,000 =", "4,020,000 =", "124,000 =", "7,230,000 ="},
                            calc_posx(5, 105, 8, 1), calc_posy(110, 60, 8, 1),
                            New System.Drawing.Color() {Color.Yellow},
                            New System.Drawing.Color() {Color.Black},
                            New System.Drawing.Font() {New System.Drawing.Font("Arial", 16 * FontScale, FontStyle.Bold)})
                        ' The solved example again sits in row 1, so the expected answers start at
                        ' row 2.
                        Dim ias_ltt() As Integer = {2, 3, 4, 5, 6, 7, 8}
                        ' The answers are number words matched to the digit strings in rows 2 to
                        ' 8: row 2, "36,000", expects "thirty-six thousand".
                        Dim ias_tt() As String = {"thirty-six thousand", "four hundred thirty-six thousand", "three hundred two thousand", "four million two hundred thousand", "four million twenty thousand", "one hundred twenty-four thousand", "seven million two hundred thirty thousand"}
                        att_scrivi_tab_t_3(ias_tt, ias_ltt, Cards, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If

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
    ''' When rit is hidden, only p_schermo runs and the routine ends. When rit is visible,
    ''' n_intervento goes back to 0 and scarica_tutto runs before ritorno rebuilds the current
    ''' exercise.
    ''' </summary>
    Public Sub inizio() ' riportato al programma inizio
        If MainForm.rit.Visible = False Then
            p_schermo()
            Exit Sub
        End If
        If MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub
    Public Sub prep_int() ' preparazione del programma da inizio
        ' Exercises 1 to 7 are marked 1 and exercises 8 to 12 are marked 0, in step with ult_eserc
        ' being 7.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 7
        ' Starting at exercise 1, step 1 and sub-step 1 sends the first ritorno into the layout
        ' branch of esercizio01.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub
    Public Sub ritorno_int() ' quando si torna da intervento dell'utente
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises come after the current one: with ult_eserc 7 and esercx 3 it
        ' shows 4, and on the last exercise it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Any esercx outside 1 to 12 matches no case, so no exercise runs and only the counter is
        ' updated.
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
