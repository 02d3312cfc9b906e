''' <summary>
''' Lesson 12: the distributive property of division: the dividend split into parts, each part
''' divided by the divisor and the results added; the divisor cannot be split.
''' </summary>
Module Lesson12

    ''' <summary>
    ''' The property with an example, then three divisions worked part by part, then the right
    ''' way to split a division.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("To divide a number, you can split the dividend into parts, divide each part by the divisor and add the results. This is the distributive property of division. Press 'Continue'.",
                                   {"48 : 4 = (40 : 4) + (8 : 4)", "48 : 4 = 10 + 2 = 12"})
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("36 : 3 = (30 : 3) + (6 : 3). Work out each part, then the whole division. Press 'Enter' after each answer.", {"30 : 3 =", "6 : 3 =", "36 : 3 ="})
                            att_scrivi_tab_t_3({"10", "2", "12"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("84 : 4 = (80 : 4) + (4 : 4). Work out each part, then the whole division. Press 'Enter' after each answer.", {"80 : 4 =", "4 : 4 =", "84 : 4 ="})
                            att_scrivi_tab_t_3({"20", "1", "21"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("Which is the right way to work out 65 : 5 with the distributive property? Click it.", {"(60 : 5) + (5 : 5)", "(65 : 3) + (65 : 2)", "(60 : 5) x (5 : 5)"})
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Only the dividend can be split: a wrong split of the divisor, two more divisions worked
    ''' part by part, then divisions worked out directly.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("Only the dividend can be split, never the divisor. Is 60 : 6 equal to (60 : 3) + (60 : 3)? Click the right answer.", {"Yes, both give 10.", "No: 60 : 6 = 10, but (60 : 3) + (60 : 3) = 40.", "No: (60 : 3) + (60 : 3) = 20."})
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("The parts need not be tens: 72 : 6 = (60 : 6) + (12 : 6). Work out each part, then the whole division. Press 'Enter' after each answer.", {"60 : 6 =", "12 : 6 =", "72 : 6 ="})
                            att_scrivi_tab_t_3({"10", "2", "12"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("156 : 3 = (150 : 3) + (6 : 3). Work out each part, then the whole division. Press 'Enter' after each answer.", {"150 : 3 =", "6 : 3 =", "156 : 3 ="})
                            att_scrivi_tab_t_3({"50", "2", "52"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Split each dividend in your head, then write the result. Press 'Enter' after each one.", {"69 : 3 =", "88 : 4 =", "105 : 5 ="})
                            att_scrivi_tab_t_3({"23", "22", "21"}, {2, 4, 6}, t8_t, True)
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
