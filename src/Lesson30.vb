''' <summary>
''' Lesson 30, symmetries: the figure symmetric to a given one with respect to an axis. A strip of
''' numbered squares has a red vertical axis between columns 5 and 6; the pupil finds where each
''' green square goes on the other side (column c goes to column 11 - c) and sees the symmetric
''' figure in blue. Each esercizioNN selects the step on ActiveStep and the sub-step on sotto_es;
''' only sub-step 1 lays out the screen.
''' </summary>
Module Lesson30
    ' The figure shown under the given lines: rows of the strip, green squares and blue squares
    ' (given as 1-10 in the top row and 11-20 in the bottom row; each row shows columns 1-10).
    Private file As Integer = 1
    Private verdi As Integer() = {}, blu As Integer() = {}

    ''' <summary>
    ''' One row: the symmetric of columns 3 and 4, of a figure on columns 1 to 3, and of column 2.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(1, {3, 4}, {})
                            spiega("The red line is the axis of symmetry. The symmetric figure is like the reflection of the figure in a mirror on the axis: each square goes to the other side, with the same number of squares between it and the axis. Press 'Continue'.",
                                   {"The squares are numbered 1 to 10; the axis is between 5 and 6.", "1 has 4 squares (2, 3, 4, 5) before the axis: its symmetric is 10."})
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(1, {3, 4}, {})
                            scritta("Find the symmetric of the green squares. Write the numbers and press 'Enter'.",
                                    {"The axis is between 5 and 6."}, {"Squares between 3 and the axis:", "Symmetric of 4 is column", "Symmetric of 3 is column"}, {"2", "7", "8"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(1, {1, 2, 3}, {})
                            scelta("The green figure covers columns 1, 2 and 3. Which columns does its symmetric cover? Click the right answer.",
                                   {"The axis is between 5 and 6."}, {"4, 5 and 6", "6, 7 and 8", "8, 9 and 10"}, 3)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(1, {2, 5}, {})
                            scritta("Find the symmetric of the green squares. Write the numbers and press 'Enter'.",
                                    {"The axis is between 5 and 6."}, {"Squares between 2 and the axis:", "Symmetric of 2 is column", "Symmetric of 5 is column"}, {"3", "9", "6"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Two rows: an L-shaped figure (top 2, 3, 4; bottom 2) reflected square by square, the blue
    ''' symmetric compared with it, and a second figure (top 5; bottom 4 and 5).
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(2, {2, 3, 4, 12}, {})
                            scritta("Find the symmetric of the green squares of the top row. Write the column numbers and press 'Enter'.",
                                    {"Both rows have columns 1 to 10; the axis is between 5 and 6."}, {"Top row, 2 goes to column", "Top row, 3 goes to column", "Top row, 4 goes to column"}, {"9", "8", "7"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(2, {2, 3, 4, 12}, {7, 8, 9})
                            scelta("The blue squares are the symmetric of the top row. Where is the symmetric of the green square in the bottom row? Click the right answer.",
                                   {"Both rows have columns 1 to 10; the axis is between 5 and 6."}, {"Top row, column 9", "Bottom row, column 9", "Bottom row, column 7"}, 2)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(2, {2, 3, 4, 12}, {7, 8, 9, 19})
                            scelta("The blue figure is symmetric to the green one. Click the true sentence.",
                                   {"Both rows have columns 1 to 10; the axis is between 5 and 6."},
                                   {"They have the same shape and size, but reversed as in a mirror.", "They have the same shape, but different sizes.", "They are the same and not reversed."}, 1)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            figura(2, {5, 14, 15}, {})
                            scritta("Represent the symmetric of this new figure: write the column of each square and press 'Enter'.",
                                    {"Both rows have columns 1 to 10; the axis is between 5 and 6."}, {"Top row, 5 goes to column", "Bottom row, 4 goes to column", "Bottom row, 5 goes to column"}, {"6", "7", "6"})
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>Sets the figure the next step draws: its rows, green squares and blue squares.</summary>
    Private Sub figura(n_file As Integer, v As Integer(), b As Integer())
        file = n_file : verdi = v : blu = b
    End Sub

    ''' <summary>
    ''' Writes the given lines in light blue cards, then the strip of numbered squares with the
    ''' figure and the red axis; returns the y below them.
    ''' </summary>
    Private Function dati(righe As String()) As Integer
        Dim n As Integer = righe.Length
        p_t_7({36}, {640}, calc_posx(20, 0, n, 1), calc_posy(120, 42, n, 1), righe, 14, {Color.LightCyan})
        Dim y0 As Integer = 140 + 42 * n
        Dim numeri(10 * file - 1) As String, fondo(10 * file - 1) As Color
        For k As Integer = 0 To 10 * file - 1
            numeri(k) = CStr(k Mod 10 + 1)
            fondo(k) = If(Array.IndexOf(verdi, k + 1) >= 0, Color.LimeGreen, If(Array.IndexOf(blu, k + 1) >= 0, Color.DeepSkyBlue, Color.White))
        Next
        p_t_7({50}, {50}, calc_posx(60, 50, file, 10), calc_posy(y0, 50, file, 10), numeri, 14, fondo)
        p_t_7({50 * file + 20}, {6}, {307}, {y0 - 10}, {""}, 8, {Color.Red})
        Return y0 + 50 * file + 30
    End Function

    ''' <summary>An explanation with its given lines; Continue goes on.</summary>
    Private Sub spiega(consegna As String, righe As String())
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        dati(righe)
        att_niente()
    End Sub

    ''' <summary>
    ''' Each question in a white box with an empty yellow box at its right (t8_t 2, 4, ...); the
    ''' answers are typed in the yellow boxes in order.
    ''' </summary>
    Private Sub scritta(consegna As String, righe As String(), domande As String(), risposte As String())
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
        Dim y0 As Integer = dati(righe)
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

    ''' <summary>The choices in grey buttons, one a row; giusta is the 1-based position of the right one.</summary>
    Private Sub scelta(consegna As String, righe As String(), scelte As String(), giusta As Integer)
        scarica_es()
        p_cons8(consegna, 100, 14, 12, 1, True, "", 1)
        Dim y0 As Integer = dati(righe)
        Dim n As Integer = scelte.Length
        p_c_6({50}, {560}, calc_posx(20, 0, n, 1), calc_posy(y0, 60, n, 1), 14, scelte)
        att_risposta_c(giusta, True)
    End Sub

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
