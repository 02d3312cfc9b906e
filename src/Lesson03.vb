''' <summary>
''' Lesson 3: the concept of division, as sharing a quantity into equal parts and as finding how
''' many equal groups a quantity makes; the names of its terms.
''' </summary>
Module Lesson03

    ''' <summary>
    ''' Division as equal sharing: the idea with an example, sharing problems, the operation that
    ''' describes a sharing, then plain divisions.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("Dividing means sharing a quantity into equal parts. 12 sweets shared equally among 3 children: each child gets 4 sweets, because 4 + 4 + 4 = 12. We write 12 : 3 = 4. Press 'Continue'.",
                                   {"12 sweets shared among 3 children", "each child gets 4 sweets", "4 + 4 + 4 = 12", "12 : 3 = 4"})
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Share equally. How many does each one get? Press 'Enter' after each answer.", {"18 stickers, 3 children: each gets", "20 pencils, 4 boxes: each box gets", "14 balls, 2 teams: each team gets"})
                            att_scrivi_tab_t_3({"6", "5", "7"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("24 sweets are shared equally among 6 children. Which operation tells how many sweets each child gets? Click it.", {"24 : 6 = 4", "24 - 6 = 18", "24 x 6 = 144"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Now write the result of each division and press 'Enter' after each one.", {"10 : 2 =", "21 : 3 =", "32 : 4 ="})
                            att_scrivi_tab_t_3({"5", "7", "8"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Division as grouping: how many groups, division as repeated subtraction, grouping problems,
    ''' then the names dividend, divisor and quotient.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("Division also tells how many equal groups you can make. 20 eggs are put in boxes of 5 eggs each. How many boxes are filled? Click the right answer.", {"4 boxes", "15 boxes", "25 boxes"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Division is a repeated subtraction: 12 - 3 - 3 - 3 - 3 = 0. How many times was 3 subtracted? So what is 12 : 3? Press 'Enter' after each answer.", {"Times 3 was subtracted:", "12 : 3 ="})
                            att_scrivi_tab_t_3({"4", "4"}, {2, 4}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Make equal groups. How many groups? Press 'Enter' after each answer.", {"30 flowers in bunches of 6: bunches", "28 wheels, 4 for each car: cars", "16 socks in pairs: pairs"})
                            att_scrivi_tab_t_3({"5", "7", "8"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("In a division the number shared is the dividend, the number we divide by is the divisor and the result is the quotient. In 35 : 7 = 5, which number is the quotient?", {"35", "7", "5"})
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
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
