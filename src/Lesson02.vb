''' <summary>
''' Lesson 2: converting decimal fractions (tenths, hundredths, thousandths) into decimal numbers
''' and decimal numbers back into decimal fractions.
''' </summary>
Module Lesson02

    ''' <summary>
    ''' From fraction to decimal number: the rule with examples, then tenths, hundredths and
    ''' thousandths to convert.
    ''' </summary>
    Private Sub esercizio01()
        ' Only ActiveStep 1 to 4 is handled, which matches eserc(1) = 4 in prep_int. Any other
        ' value draws nothing.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The screen is built only when memorizza returns "inizio". Any other tag
                        ' leaves sub-step 1 as it is.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("A decimal fraction has 10, 100 or 1000 as its denominator. To write it as a decimal number, count the zeros of the denominator: that many digits go after the decimal point. Read the examples, then press 'Continue'.",
                                   {"7/10 = 0.7", "35/100 = 0.35", "4/1000 = 0.004", "23/10 = 2.3"})
                            ' The rule screen asks for no answer, so att_niente is called here and
                            ' again for every later sub-step.
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Tenths have one digit after the point. Write each fraction as a decimal number and press 'Enter' after each one.", {"3/10 =", "9/10 =", "27/10 ="})
                            ' scrivi fills t8_t(1), t8_t(3) and t8_t(5) with the questions and
                            ' leaves t8_t(2), t8_t(4) and t8_t(6) empty, so positions {2, 4, 6}
                            ' are the answer boxes. The answers must follow the question order:
                            ' "0.3" for 3/10 goes in box 2, and "2.7" for 27/10 goes in box 6.
                            att_scrivi_tab_t_3({"0.3", "0.9", "2.7"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        ' Every later sub-step makes only this call with zeros and draws nothing.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Hundredths have two digits after the point. Write each fraction as a decimal number and press 'Enter' after each one.", {"45/100 =", "8/100 =", "306/100 ="})
                            ' Two digits after the point need a padding zero: 8/100 gives "0.08",
                            ' and 306/100 gives 3 wholes and 6 hundredths, "3.06".
                            att_scrivi_tab_t_3({"0.45", "0.08", "3.06"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Thousandths have three digits after the point. Write each fraction as a decimal number and press 'Enter' after each one.", {"125/1000 =", "7/1000 =", "2405/1000 ="})
                            ' 7/1000 needs two zeros before the 7 to fill three places, giving
                            ' "0.007".
                            att_scrivi_tab_t_3({"0.125", "0.007", "2.405"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' From decimal number to fraction: tenths, hundredths and thousandths written as n/10, n/100
    ''' and n/1000, then a choice among three decimal numbers.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Now the other way round: one digit after the point means tenths (0.4 = 4/10). Write each number as a fraction with denominator 10, like 4/10, and press 'Enter' after each one.", {"0.6 =", "1.3 =", "0.9 ="})
                            ' The answers are typed in the same n/10 form as the prompt, so 1.3
                            ' becomes "13/10" rather than a mixed number.
                            att_scrivi_tab_t_3({"6/10", "13/10", "9/10"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Two digits after the point mean hundredths (0.15 = 15/100). Write each number as a fraction with denominator 100 and press 'Enter' after each one.", {"0.25 =", "0.07 =", "1.42 ="})
                            ' The leading zero drops from the numerator: 0.07 is "7/100", not
                            ' "07/100".
                            att_scrivi_tab_t_3({"25/100", "7/100", "142/100"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scrivi("Three digits after the point mean thousandths (0.125 = 125/1000). Write each number as a fraction with denominator 1000 and press 'Enter' after each one.", {"0.375 =", "0.052 =", "0.009 ="})
                            ' 0.052 gives "52/1000" and 0.009 gives "9/1000", following the same
                            ' no-leading-zero form as the hundredths step.
                            att_scrivi_tab_t_3({"375/1000", "52/1000", "9/1000"}, {2, 4, 6}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The choices are listed in the order that the number passed to
                            ' att_risposta_c refers to, so they must not be reordered on their
                            ' own.
                            scegli("Which decimal number is equal to the fraction 4/100? Click the right answer.", {"0.4", "0.04", "0.004"})
                            ' 2 picks the second choice: 4/100 has two digits after the point,
                            ' 0.04.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps call with zeros, as the other steps do.
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>A new screen with the instruction and the given lines in yellow boxes, one under the other.</summary>
    Private Sub spiega(ByVal consegna As String, ByVal righe As String())
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, "", 1)
        ' n is passed to calc_posx and calc_posy so that they give one position for each example
        ' line.
        Dim n As Integer = righe.Length
        p_t8({45}, {560}, righe, calc_posx(60, 0, n, 1), calc_posy(150, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>
    ''' A new screen with the instruction and one row per question: the question in a box on the
    ''' left, an empty answer box on the right. Row k uses t8_t(2k - 1) and t8_t(2k).
    ''' </summary>
    Private Sub scrivi(ByVal consegna As String, ByVal domande As String())
        scarica_es()
        ' Only this builder passes the typing explanation to p_cons8. spiega and scegli pass an
        ' empty string.
        p_cons8(consegna, 120, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
        Dim n As Integer = domande.Length
        ' Each question takes two boxes, so the arrays hold 2n entries. For three questions, Dim
        ' (5) gives indices 0 to 5.
        Dim testo(2 * n - 1) As String, largh(2 * n - 1) As Integer, npos_x(2 * n - 1) As Integer, npos_y(2 * n - 1) As Integer
        For k As Integer = 0 To n - 1
            ' Row k sits at y = 150 + 65k, so three rows land at 150, 215 and 280. The question
            ' box spans x 20 to 520, and the answer box starts at 540.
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
        ' The buttons are stacked in the same order as testo_c, one position per choice from
        ' calc_posx and calc_posy.
        p_c_6({60}, {600}, calc_posx(40, 0, n, 1), calc_posy(160, 80, n, 1), 16, testo_c)
    End Sub

    ''' <summary>Four steps in each of the two exercises.</summary>
    Public Sub prep_int()
        ' Four matches the Case 1 to 4 in each exercise. A larger count would reach steps that
        ' draw nothing.
        eserc(1) = 4
        eserc(2) = 4
        ' ult_eserc must be the last exercise number, because ritorno subtracts esercx from it to
        ' show how many exercises remain.
        ult_eserc = 2
        esercx = 1
        ' The counters start at step 1 and sub-step 1, the only sub-step that builds a screen.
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
        ' With ult_eserc 2 this shows 1 during exercise 1 and 0 during exercise 2.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Only exercises 1 and 2 exist here. Any other esercx runs nothing.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
        End Select
    End Sub

End Module
