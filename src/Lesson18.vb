''' <summary>
''' Lesson 18: the 6, 7, 8 and 9 times tables, read first and then recalled.
''' </summary>
Module Lesson18

    ''' <summary>
    ''' The 6 and 7 times tables: the two tables to read, products to recall, then a number that
    ''' is in both tables.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            tabelline("Read the 6 times table (left) and the 7 times table (right) aloud. Press 'Continue'.", 6, 7)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Write the products and press 'Enter' after each one.", {"6 x 4 =", "6 x 7 =", "6 x 9 =", "7 x 3 =", "7 x 8 ="})
                            att_scrivi_tab_t_3({"24", "42", "54", "21", "56"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Write the products and press 'Enter' after each one.", {"7 x 6 =", "7 x 7 =", "6 x 8 =", "7 x 9 =", "6 x 6 ="})
                            att_scrivi_tab_t_3({"42", "49", "48", "63", "36"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("Which of these numbers is in both the 6 and the 7 times tables? Click it.", {"42", "48", "49"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The 8 and 9 times tables, then missing factors and mixed products of all four tables, then
    ''' a wrong product to find.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("The 8 and 9 times tables. Write the products and press 'Enter' after each one.", {"8 x 6 =", "8 x 7 =", "9 x 7 =", "9 x 8 =", "9 x 9 ="})
                            att_scrivi_tab_t_3({"48", "56", "63", "72", "81"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Find the missing factor and press 'Enter' after each one.", {"6 x ? = 36     ? =", "7 x ? = 56     ? =", "8 x ? = 72     ? =", "9 x ? = 54     ? =", "7 x ? = 63     ? ="})
                            att_scrivi_tab_t_3({"6", "8", "9", "6", "9"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("The four tables mixed. Write the products and press 'Enter' after each one.", {"6 x 9 =", "7 x 4 =", "8 x 8 =", "9 x 3 =", "7 x 7 ="})
                            att_scrivi_tab_t_3({"54", "28", "64", "27", "49"}, {2, 4, 6, 8, 10}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("One of these products is wrong. Click it.", {"7 x 8 = 56", "6 x 7 = 43", "9 x 4 = 36"})
                            att_risposta_c(2, True)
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
        Dim righe(9) As String
        For r As Integer = 0 To 4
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
