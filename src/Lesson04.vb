''' <summary>
''' Lesson 4: division as the inverse operation of multiplication: divisions read from
''' multiplications, missing factors found by dividing, divisions checked by multiplying.
''' </summary>
Module Lesson04

    ''' <summary>
    ''' From multiplication to division: the rule with an example, divisions read from
    ''' multiplications, then the multiplication that checks a division.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("Division is the inverse operation of multiplication: it undoes it. Since 6 x 4 = 24, then 24 : 4 = 6 and 24 : 6 = 4. Press 'Continue'.",
                                   {"6 x 4 = 24", "24 : 4 = 6", "24 : 6 = 4"})
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Use the multiplication to find the result of the division. Press 'Enter' after each answer.", {"5 x 3 = 15, so 15 : 3 =", "7 x 4 = 28, so 28 : 4 =", "9 x 6 = 54, so 54 : 6 ="})
                            att_scrivi_tab_t_3({"5", "7", "9"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Careful: now the division is by the first factor. Press 'Enter' after each answer.", {"8 x 5 = 40, so 40 : 8 =", "6 x 7 = 42, so 42 : 6 =", "9 x 3 = 27, so 27 : 9 ="})
                            att_scrivi_tab_t_3({"5", "7", "3"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("To check a division, multiply the quotient by the divisor: you get the dividend back. Which multiplication checks 63 : 9 = 7?", {"7 x 9 = 63", "63 x 9 = 567", "7 + 9 = 16"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' From division back to multiplication: missing factors, checks of divisions, a wrong
    ''' division found by its check, and a problem solved both ways.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Find the missing factor with a division: in 4 x ? = 32 the missing factor is 32 : 4. Press 'Enter' after each answer.", {"4 x ? = 32     ? =", "? x 6 = 36     ? =", "9 x ? = 81     ? ="})
                            att_scrivi_tab_t_3({"8", "6", "9"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Check each division: multiply the quotient by the divisor and write the product. Press 'Enter' after each answer.", {"45 : 5 = 9     check: 9 x 5 =", "56 : 7 = 8     check: 8 x 7 =", "36 : 4 = 9     check: 9 x 4 ="})
                            att_scrivi_tab_t_3({"45", "56", "36"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("Luca says that 48 : 6 = 7. Check it with a multiplication. Is he right?", {"Yes, because 7 x 6 = 48.", "No, because 7 x 6 = 42: the right quotient is 8.", "No, the right quotient is 9."})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("A baker puts 8 rolls in each bag and fills 7 bags: how many rolls? Then 56 rolls are put in bags of 8: how many bags? Press 'Enter' after each answer.", {"Rolls: 8 x 7 =", "Bags: 56 : 8 ="})
                            att_scrivi_tab_t_3({"56", "7"}, {2, 4}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>A new screen with the instruction and the given lines in yellow boxes, one under the other.</summary>
    Private Sub spiega(ByVal consegna As String, ByVal righe As String())
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, "", 1)
        Dim n As Integer = righe.Length
        p_t8({45}, {560}, righe, calc_posx(60, 0, n, 1), calc_posy(150, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>
    ''' A new screen with the instruction and one row per question: the question in a box on the
    ''' left, an empty answer box on the right. Row k uses t8_t(2k - 1) and t8_t(2k).
    ''' </summary>
    Private Sub scrivi(ByVal consegna As String, ByVal domande As String())
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
        Dim n As Integer = domande.Length
        Dim testo(2 * n - 1) As String, largh(2 * n - 1) As Integer, npos_x(2 * n - 1) As Integer, npos_y(2 * n - 1) As Integer
        For k As Integer = 0 To n - 1
            testo(2 * k) = domande(k) : largh(2 * k) = 500 : npos_x(2 * k) = 20 : npos_y(2 * k) = 150 + 65 * k
            testo(2 * k + 1) = "" : largh(2 * k + 1) = 120 : npos_x(2 * k + 1) = 540 : npos_y(2 * k + 1) = 150 + 65 * k
        Next
        p_t8({45}, largh, testo, npos_x, npos_y, {Color.Yellow}, {Color.Black}, {New Font("arial", 16 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>A new screen with the question and one grey button per choice, one under the other.</summary>
    Private Sub scegli(ByVal consegna As String, ByVal testo_c As String())
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, "", 1)
        Dim n As Integer = testo_c.Length
        p_c_6({60}, {600}, calc_posx(40, 0, n, 1), calc_posy(160, 80, n, 1), 16, testo_c)
    End Sub

    ''' <summary>Four steps in each of the two exercises.</summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        MainForm.conta_es.Text = ult_eserc - esercx
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
        End Select
    End Sub

End Module
