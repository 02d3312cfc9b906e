''' <summary>
''' Lesson 8: the 8 and 9 times tables, read first and then recalled.
''' </summary>
Module Lesson08

    ''' <summary>
    ''' The 8 times table: the two tables to read, products of 8 to recall, then a number that
    ''' is not in the table.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The screen for this step is built only when memorizza returns "inizio";
                        ' any other value leaves the screen as it is. The same guard opens every
                        ' first sub-step in both exercises.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            tabelline("Read the 8 times table (left) and the 9 times table (right) aloud. Each product of 8 is 8 more than the one before. Press 'Continue'.", 8, 9)
                            att_niente()
                        End If
                    ' Later sub-steps only call att_niente and do not redraw the tables. A
                    ' sotto_es of 0 or below matches no Case and does nothing.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Write the products of the 8 times table and press 'Enter' after each one.", {"8 x 3 =", "8 x 6 =", "8 x 7 =", "8 x 9 =", "8 x 4 ="})
                            ' The answers follow the order of the questions. Each index is the
                            ' answer box of a row, as laid out by scrivi: row 1 (8 x 3) is checked
                            ' in t8_t(2) against "24", and row 5 (8 x 4) in t8_t(10) against "32".
                            ' Changing the number of questions means changing both arrays.
                            att_scrivi_tab_t_3({"24", "48", "56", "72", "32"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        ' After the first sub-step the checker is called with zeros and the screen
                        ' is not rebuilt.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Write the products and press 'Enter' after each one. Remember: 2 x 8 is the same as 8 x 2.", {"8 x 8 =", "8 x 5 =", "2 x 8 =", "7 x 8 =", "8 x 10 ="})
                            att_scrivi_tab_t_3({"64", "40", "16", "56", "80"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("Which of these numbers is NOT in the 8 times table? Click it.", {"48", "54", "72"})
                            ' Choice 2 is "54", which is not a multiple of 8 (6 x 8 = 48, 7 x 8 =
                            ' 56). The other two are 8 x 6 and 8 x 9, so the index must follow the
                            ' order of the choices passed to scegli.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The 9 times table: products of 9, then products of 8 and 9 mixed, then a number that is in
    ''' both tables.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("The 9 times table: the digits of each product add up to 9 (18: 1 + 8 = 9). Write the products and press 'Enter' after each one.", {"9 x 2 =", "9 x 4 =", "9 x 6 =", "9 x 7 =", "9 x 9 ="})
                            ' Every expected answer here keeps the digit rule from the prompt: 3 +
                            ' 6, 5 + 4, 6 + 3 and 8 + 1 all make 9.
                            att_scrivi_tab_t_3({"18", "36", "54", "63", "81"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Write the products of the 9 times table and press 'Enter' after each one.", {"9 x 3 =", "9 x 8 =", "5 x 9 =", "9 x 10 =", "9 x 1 ="})
                            att_scrivi_tab_t_3({"27", "72", "45", "90", "9"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("The 8 and 9 times tables mixed. Write the products and press 'Enter' after each one.", {"8 x 7 =", "9 x 6 =", "8 x 9 =", "9 x 4 =", "8 x 8 ="})
                            att_scrivi_tab_t_3({"56", "54", "72", "36", "64"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("Which of these numbers is in both the 8 and the 9 times tables? Click it.", {"72", "64", "81"})
                            ' Choice 1 is "72", which is both 8 x 9 and 9 x 8. 64 is only in the 8
                            ' table and 81 only in the 9 table.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A new screen with the instruction and the times tables of a (left column) and b (right
    ''' column), two products per yellow box.
    ''' </summary>
    Private Sub tabelline(ByVal consegna As String, ByVal a As Integer, ByVal b As Integer)
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, "", 1)
        ' Ten strings, indices 0 to 9, two for each of the five passes of the loop.
        Dim righe(9) As String
        For r As Integer = 0 To 4
            ' Even indices hold table a and odd indices table b, so the two tables alternate. For
            ' a = 8 and r = 0 the entry is "8 x 1 = 8     8 x 2 = 16", and r = 4 covers 9 and 10.
            righe(2 * r) = a & " x " & (2 * r + 1) & " = " & a * (2 * r + 1) & "     " & a & " x " & (2 * r + 2) & " = " & a * (2 * r + 2)
            righe(2 * r + 1) = b & " x " & (2 * r + 1) & " = " & b * (2 * r + 1) & "     " & b & " x " & (2 * r + 2) & " = " & b * (2 * r + 2)
        Next
        p_t8({45}, {320}, righe, calc_posx(10, 340, 5, 2), calc_posy(150, 60, 5, 2), {Color.Yellow}, {Color.Black}, {New Font("arial", 16 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>
    ''' A new screen with the instruction and one row per question: the question in a box on the
    ''' left, an empty answer box on the right. Row k uses t8_t(2k - 1) and t8_t(2k).
    ''' </summary>
    Private Sub scrivi(ByVal consegna As String, ByVal domande As String())
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
        Dim n As Integer = domande.Length
        ' Each question takes two slots, so five questions give arrays with indices 0 to 9. Slot
        ' 2k holds the question and slot 2k + 1 its answer box.
        Dim testo(2 * n - 1) As String, largh(2 * n - 1) As Integer, npos_x(2 * n - 1) As Integer, npos_y(2 * n - 1) As Integer
        For k As Integer = 0 To n - 1
            ' The rows are 65 apart starting at 150, so the fifth row (k = 4) sits at y = 410.
            testo(2 * k) = domande(k) : largh(2 * k) = 500 : npos_x(2 * k) = 20 : npos_y(2 * k) = 150 + 65 * k
            ' The answer box starts at x = 540, which is 20 past the right edge of the 500-wide
            ' question box (20 + 500). It starts with empty text.
            testo(2 * k + 1) = "" : largh(2 * k + 1) = 120 : npos_x(2 * k + 1) = 540 : npos_y(2 * k + 1) = 150 + 65 * k
        Next
        p_t8({45}, largh, testo, npos_x, npos_y, {Color.Yellow}, {Color.Black}, {New Font("arial", 16 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>A new screen with the question and one grey button per choice, one under the other.</summary>
    Private Sub scegli(ByVal consegna As String, ByVal testo_c As String())
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, "", 1)
        Dim n As Integer = testo_c.Length
        ' The number of buttons comes from the length of testo_c, so the index passed to
        ' att_risposta_c counts from 1 in that list.
        p_c_6({60}, {600}, calc_posx(40, 0, n, 1), calc_posy(160, 80, n, 1), 16, testo_c)
    End Sub

    ''' <summary>Four steps in each of the two exercises.</summary>
    Public Sub prep_int()
        ' Each count is the number of steps in that exercise and matches the four ActiveStep Cases
        ' of esercizio01 and esercizio02.
        eserc(1) = 4
        eserc(2) = 4
        ' ult_eserc must equal the highest Case in ritorno, since it also sets the
        ' remaining-exercises counter.
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' Exercise, step and sub-steps are all reset before prep_intervento is called.
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The counter shows how many exercises follow the current one: 1 on exercise 1 and 0 on
        ' exercise 2. It is written before the dispatch, so it changes even when esercx matches no
        ' Case.
        MainForm.conta_es.Text = ult_eserc - esercx
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
        End Select
    End Sub

End Module
