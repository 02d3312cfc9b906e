''' <summary>
''' Lesson 10: classifying triangles by their sides (equilateral, isosceles, scalene) and by
''' their angles (acute, right, obtuse).
''' </summary>
Module Lesson10

    ''' <summary>
    ''' Triangles by their sides: the three kinds, then three triangles given by the lengths of
    ''' their sides to classify.
    ''' </summary>
    Private Sub esercizio01()
        ' ActiveStep selects one of four screens and sotto_es the moment within it. Only sub-step
        ' 1 builds a screen; every later sub-step only calls the same kind of handler again, with
        ' empty arguments.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Only the 12th argument of memorizza is passed here. When the result is
                        ' anything other than "inizio", the screen already shown stays as it is.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            spiega("By their sides, triangles are equilateral, isosceles or scalene. Read, then press 'Continue'.",
                                   {"Equilateral: 3 equal sides", "Isosceles: 2 equal sides", "Scalene: 3 different sides"})
                            ' The first step has nothing to check. It shows the three definitions,
                            ' and att_niente waits for 'Continue'.
                            att_niente()
                        End If
                    Case Is > 1
                        ' Later sub-steps of the reading step call att_niente again and lay
                        ' nothing out.
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("A triangle has sides of 5 cm, 5 cm and 5 cm. What kind of triangle is it? Click the right answer.", {"Equilateral", "Isosceles", "Scalene"})
                            ' 1 is the 1-based position of the right choice in the array given to
                            ' scegli. All three sides are 5 cm, so the answer is "Equilateral".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros in place of a position and flag, and the
                        ' choices are not laid out again.
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("A triangle has sides of 6 cm, 4 cm and 6 cm. What kind of triangle is it? Click the right answer.", {"Equilateral", "Isosceles", "Scalene"})
                            ' 2 selects "Isosceles", because two sides are 6 cm and the third, 4
                            ' cm, differs.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("A triangle has sides of 3 cm, 4 cm and 5 cm. What kind of triangle is it? Click the right answer.", {"Equilateral", "Isosceles", "Scalene"})
                            ' 3 selects "Scalene", because 3, 4 and 5 cm are all different
                            ' lengths.
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Triangles by their angles: three triangles given by their angles to classify, then one
    ''' named by both its sides and its angles.
    ''' </summary>
    Private Sub esercizio02()
        ' The dispatch is the same as in esercizio01, but all four steps here ask for a choice.
        ' The definitions of the angle kinds come inside the first question.
        Select Case ActiveStep
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("By their angles, triangles are: acute (all angles less than 90 degrees), right (one angle of 90 degrees), obtuse (one angle of more than 90 degrees). A triangle has angles of 90, 50 and 40 degrees. What is it?", {"Acute", "Right", "Obtuse"})
                            ' 2 selects "Right", because one angle is exactly 90 degrees. If the
                            ' choice array is reordered, this number must change with it.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("A triangle has angles of 120, 30 and 30 degrees. What kind of triangle is it? Click the right answer.", {"Acute", "Right", "Obtuse"})
                            ' 3 selects "Obtuse", because 120 degrees is more than 90.
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("A triangle has angles of 70, 60 and 50 degrees. What kind of triangle is it? Click the right answer.", {"Acute", "Right", "Obtuse"})
                            ' 1 selects "Acute", because 70, 60 and 50 are all below 90.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scegli("A triangle has two equal sides and one angle of 90 degrees. What is its full name? Click the right answer.", {"Right isosceles triangle", "Obtuse scalene triangle", "Acute equilateral triangle"})
                            ' 1 selects "Right isosceles triangle": two equal sides make it
                            ' isosceles, and the 90-degree angle makes it right.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>A new screen with the instruction and the given lines in yellow boxes, one under the other.</summary>
    Private Sub spiega(ByVal consegna As String, ByVal righe As String())
        ' scarica_es runs first, so each new screen starts empty before the instruction and boxes
        ' are laid out.
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, "", 1)
        ' calc_posx and calc_posy get n as the count of rows and 1 as the count of columns. Three
        ' lines therefore give three boxes in a single column.
        Dim n As Integer = righe.Length
        ' Height 45, width 560, the colours and the font are each passed as a one-element array,
        ' whatever n is.
        p_t8({45}, {560}, righe, calc_posx(60, 0, n, 1), calc_posy(150, 60, n, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>A new screen with the question and one grey button per choice, one under the other.</summary>
    Private Sub scegli(ByVal consegna As String, ByVal testo_c As String())
        ' This is the same clearing as in spiega, so the boxes of the step before do not stay on a
        ' choice screen.
        scarica_es()
        p_cons8(consegna, 120, 14, 12, 1, True, "", 1)
        Dim n As Integer = testo_c.Length
        ' As in spiega, the layout is n rows by 1 column. The buttons are 60 high and 600 wide
        ' with text size 16.
        p_c_6({60}, {600}, calc_posx(40, 0, n, 1), calc_posy(160, 80, n, 1), 16, testo_c)
    End Sub

    ''' <summary>Four steps in each of the two exercises.</summary>
    Public Sub prep_int()
        ' Each count equals the number of ActiveStep cases in its exercise: four in esercizio01
        ' and four in esercizio02.
        eserc(1) = 4
        eserc(2) = 4
        ' There are two exercises, so the counter set in ritorno shows 2 - 1 = 1 on the first and
        ' 0 on the second.
        ult_eserc = 2
        ' Every counter starts at 1 to match Case 1 in each Select, and prep_intervento is called
        ' only after all of them are set.
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        prep_intervento()
    End Sub

    ''' <summary>Runs the current step after an event.</summary>
    Public Sub ritorno_int()
        ' The public entry point only runs ritorno, which picks the exercise from esercx.
        ritorno()
    End Sub

    Private Sub ritorno()
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx outside 1 and 2 matches no case and runs nothing.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
        End Select
    End Sub

End Module
