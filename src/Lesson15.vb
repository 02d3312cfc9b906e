''' <summary>
''' Lesson 15: reading a Cartesian graph (days on the horizontal axis, quantities on the
''' vertical axis) and drawing one by placing its points.
''' </summary>
Module Lesson15

    ''' <summary>
    ''' Interpreting: Luca's books graph explained, then values read from it, their total and a
    ''' difference.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("This Cartesian graph shows how many books Luca read each day: the days are on the horizontal axis, the numbers of books on the vertical axis. Each red point joins a day with a number: on Monday Luca read 2 books. Press 'Continue'.", "", "books", {16, 7, 23, 4, 15}, False)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("How many books did Luca read on Tuesday? And on Friday? Find the red point above the day and read its height on the vertical axis. Press 'Enter' after each answer.", prep_testo.spieg_scrivi_tab_t_3, "books", {16, 7, 23, 4, 15}, False)
                            domande({"Tuesday:", "Friday:"})
                            att_scrivi_tab_t_3({"4", "3"}, {2, 4}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("Read all the points: how many books did Luca read in all, from Monday to Friday? Press 'Enter'.", prep_testo.spieg_scrivi_tab_t_3, "books", {16, 7, 23, 4, 15}, False)
                            domande({"Books in all:"})
                            att_scrivi_tab_t_3({"15"}, {2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("How many more books did Luca read on Thursday than on Wednesday? Press 'Enter'.", prep_testo.spieg_scrivi_tab_t_3, "books", {16, 7, 23, 4, 15}, False)
                            domande({"More books:"})
                            att_scrivi_tab_t_3({"4"}, {2}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Drawing: the children absent each day, placed point by point, each point above its day at
    ''' the height of its number.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("Draw the graph of the children absent each day: Monday 3, Tuesday 1, Wednesday 5, Thursday 2, Friday 4. Click the point above Monday at the height of 3.", "", "children", New Integer() {}, True)
                            att_risposta_c(11, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("Now click the point for Tuesday: 1 child absent. (Monday 3, Tuesday 1, Wednesday 5, Thursday 2, Friday 4.)", "", "children", {11}, True)
                            att_risposta_c(22, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("Click the point for Wednesday: 5 children absent. (Monday 3, Tuesday 1, Wednesday 5, Thursday 2, Friday 4.)", "", "children", {11, 22}, True)
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("Click the point for Thursday: 2 children absent. (Monday 3, Tuesday 1, Wednesday 5, Thursday 2, Friday 4.)", "", "children", {11, 22, 3}, True)
                            att_risposta_c(19, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            grafico("Click the point for Friday: 4 children absent. (Monday 3, Tuesday 1, Wednesday 5, Thursday 2, Friday 4.)", "", "children", {11, 22, 3, 19}, True)
                            att_risposta_c(10, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A new screen with the instruction and the graph: the days on the horizontal axis, the
    ''' numbers 1 to 5 on the vertical axis (named nome_y), a small grey button on each point of
    ''' the grid, row by row from the top, so that the point (day x; number y) is ct((5 - y) * 5 + x).
    ''' The points in rossi are red; the buttons take clicks only when attivo.
    ''' </summary>
    Private Sub grafico(ByVal consegna As String, ByVal spieg As String, ByVal nome_y As String, ByVal rossi As Integer(), ByVal attivo As Boolean)
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, spieg, 1)
        p_t_7({30}, {50, 50, 50, 50, 50, 30, 30, 30, 30, 30, 60, 110},
              {95, 155, 215, 275, 335, 50, 50, 50, 50, 50, 395, 20},
              {485, 485, 485, 485, 485, 445, 385, 325, 265, 205, 485, 160},
              {"Mon", "Tue", "Wed", "Thu", "Fri", "1", "2", "3", "4", "5", "days", nome_y}, 12, {Color.LightCyan})
        p_c_6({30}, {30}, calc_posx(105, 60, 5, 5), calc_posy(205, 60, 5, 5), 10, Enumerable.Repeat("", 25).ToArray())
        For Each k As Integer In rossi
            ct(k).BackColor = Color.Red
        Next
        For k As Integer = 1 To 25
            ct(k).Enabled = attivo
        Next
    End Sub

    ''' <summary>
    ''' Beside the graph, one row per question: the question in a box, an empty answer box after
    ''' it. Row k uses t8_t(2k - 1) and t8_t(2k).
    ''' </summary>
    Private Sub domande(ByVal testi As String())
        Dim n As Integer = testi.Length
        Dim testo(2 * n - 1) As String, largh(2 * n - 1) As Integer, npos_x(2 * n - 1) As Integer, npos_y(2 * n - 1) As Integer
        For k As Integer = 0 To n - 1
            testo(2 * k) = testi(k) : largh(2 * k) = 170 : npos_x(2 * k) = 430 : npos_y(2 * k) = 210 + 70 * k
            testo(2 * k + 1) = "" : largh(2 * k + 1) = 60 : npos_x(2 * k + 1) = 610 : npos_y(2 * k + 1) = 210 + 70 * k
        Next
        p_t8({40}, largh, testo, npos_x, npos_y, {Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>Four steps in the first exercise, five in the second.</summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 5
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
