''' <summary>
''' Lesson 25, sets: representing overlapping and disjoint sets with Venn diagrams. The pupil
''' places elements in the right part of the diagram, counts the parts and tells overlapping sets
''' from disjoint ones. Each esercizioNN selects the step on ActiveStep and the sub-step on
''' sotto_es; only sub-step 1 lays out the screen.
''' </summary>
Module Lesson25

    ''' <summary>
    ''' Overlapping sets: A, the even numbers from 1 to 12, and B, the multiples of 3 up to 12,
    ''' share 6 and 12. Where 6 and 9 go, how many numbers in each part, and what kind of sets.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("In a Venn diagram each set is drawn as a closed line with its elements inside. When two sets have common elements the two lines overlap, and the common elements go in the shared part. Press 'Continue'.",
                                   {"A = even numbers from 1 to 12 = {2, 4, 6, 8, 10, 12}", "B = multiples of 3 up to 12 = {3, 6, 9, 12}", "6 and 12 are in both sets: the lines of A and B overlap."}, 1)
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Where does the number 6 go in the Venn diagram of A and B? Click the right answer.", {},
                                   {"Only in A", "Only in B", "In the shared part of A and B", "Outside A and B"}, 3, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Where does the number 9 go in the Venn diagram of A and B? Click the right answer.", {},
                                   {"Only in A", "Only in B", "In the shared part of A and B", "Outside A and B"}, 2, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("How many numbers go in each part of the diagram? Write them and press 'Enter'.", {},
                                    {"In the shared part:", "Only in A:", "Only in B:"}, {"2", "4", "2"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("What kind of sets are A and B? Click the right answer.", Insiemi1(),
                                   {"Overlapping: they have common elements", "Disjoint: they have no common elements"}, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Disjoint sets: among the numbers from 1 to 10, C the odd numbers and D the even numbers
    ''' smaller than 10 have nothing in common, and 10 lies outside both. Then the disjoint pair.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scritta("Count the elements and write the numbers, then press 'Enter'.", Insiemi2(),
                                    {"Elements of C:", "Elements of D:", "Elements in both C and D:"}, {"5", "4", "0"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("C and D have no common elements: they are disjoint. How do you draw them in a Venn diagram?", Insiemi2(),
                                   {"Two closed lines that overlap", "Two closed lines that do not touch", "The line of D inside the line of C"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("The diagram shows all the numbers from 1 to 10. Where does the number 10 go? Click the right answer.", {},
                                   {"Inside C", "Inside D", "In the shared part of C and D", "Outside C and D"}, 4, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scelta("Which two sets are disjoint? Click the right answer.", {"Disjoint sets have no common elements."},
                                   {"{1, 2, 3} and {3, 4, 5}", "{1, 2, 3} and {4, 5, 6}", "{2, 4} and {2, 4, 6}"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>The sets A and B of exercise 1.</summary>
    Private Function Insiemi1() As String()
        Return {"A = even numbers from 1 to 12 = {2, 4, 6, 8, 10, 12}", "B = multiples of 3 up to 12 = {3, 6, 9, 12}"}
    End Function

    ''' <summary>The sets C and D of exercise 2.</summary>
    Private Function Insiemi2() As String()
        Return {"The numbers from 1 to 10", "C = odd numbers smaller than 10 = {1, 3, 5, 7, 9}", "D = even numbers smaller than 10 = {2, 4, 6, 8}"}
    End Function

    ''' <summary>
    ''' Writes the given lines in light blue cards under the instruction, or under the Venn diagram
    ''' of exercise venn (1: A and B overlapping, 2: C and D apart, with 10 outside both) when venn
    ''' is not 0; returns the y below them.
    ''' </summary>
    Private Function dati(righe As String(), venn As Integer) As Integer
        Dim y As Integer = 120
        If venn = 1 Then Lesson45.diagramma(190, 350, {"A", "B"}, {"2", "4", "8", "10"}, {"6", "12"}, {"3", "9"})
        If venn = 2 Then Lesson45.diagramma(145, 445, {"C", "D"}, {"1", "3", "5", "7", "9"}, {"10"}, {"2", "4", "6", "8"})
        If venn > 0 Then y = 375
        Dim n As Integer = righe.Length
        p_t_7({36}, {640}, calc_posx(20, 0, n, 1), calc_posy(y, 42, n, 1), righe, 14, {Color.LightCyan})
        Return If(n = 0, y, y + 20 + 42 * n)
    End Function

    ''' <summary>An explanation with its given lines (and the diagram venn, see dati); Continue goes on.</summary>
    Private Sub spiega(consegna As String, righe As String(), Optional venn As Integer = 0)
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        dati(righe, venn)
        att_niente()
    End Sub

    ''' <summary>
    ''' Each question in a white box with an empty yellow box at its right (t8_t 2, 4, ...); the
    ''' answers are typed in the yellow boxes in order.
    ''' </summary>
    Private Sub scritta(consegna As String, righe As String(), domande As String(), risposte As String(), Optional venn As Integer = 0)
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
        Dim y0 As Integer = dati(righe, venn)
        Dim n As Integer = domande.Length
        Dim testi(2 * n - 1) As String, largh(2 * n - 1) As Integer, fondo(2 * n - 1) As Color, posti(n - 1) As Integer
        For k As Integer = 0 To n - 1
            testi(2 * k) = domande(k) : testi(2 * k + 1) = ""
            largh(2 * k) = 420 : largh(2 * k + 1) = 150
            fondo(2 * k) = Color.White : fondo(2 * k + 1) = Color.Yellow
            posti(k) = 2 * k + 2
        Next
        p_t8({40}, largh, testi, calc_posx(20, 440, n, 2), calc_posy(y0, 50, n, 2), fondo, {Color.Black}, {New Font("arial", 16 * FontScale, FontStyle.Bold)})
        att_scrivi_tab_t_3(risposte, posti, t8_t, True)
    End Sub

    ''' <summary>
    ''' The choices in grey buttons, one a row (closer under a diagram, as in Lesson45, so that four
    ''' fit); giusta is the 1-based position of the right one.
    ''' </summary>
    Private Sub scelta(consegna As String, righe As String(), scelte As String(), giusta As Integer, Optional venn As Integer = 0)
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        Dim y0 As Integer = dati(righe, venn)
        Dim n As Integer = scelte.Length, passo As Integer = If(venn > 0, 55, 60)
        p_c_6({passo - 10}, {560}, calc_posx(20, 0, n, 1), calc_posy(y0, passo, n, 1), 14, scelte)
        att_risposta_c(giusta, True)
    End Sub

    Public Sub prep_int()
        eserc(1) = 5
        eserc(2) = 4
        ult_eserc = 2
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        MainForm.conta_es.Text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
        End Select
    End Sub

End Module
