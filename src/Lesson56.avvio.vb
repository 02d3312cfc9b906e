Partial Module Lesson56


    Public Sub inizio()
        ' With the return control hidden the screen is drawn fresh. Otherwise state is reset and
        ' everything unloaded before resuming the current exercise.
        If MainForm.rit.Visible = False Then
            p_schermo()
        Else
            If MainForm.rit.Visible = True Then
                n_intervento = 0
                scarica_tutto()
                ritorno()
            End If
        End If

    End Sub

    Public Sub prep_int()


        ' These match the number of steps (Case branches) in esercizio01 (8) and esercizio02 (7).
        ' Keep them in step when steps are added or removed. Unused slots stay 0.
        eserc(1) = 8 : eserc(2) = 7 'prepara il vettore eserc() con la disposizione sequenziale di tutti gli esercizi da fare 
        eserc(3) = 0 : eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0
        eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0

        ' Only the first two exercises have content, so the run stops after the second.
        ult_eserc = 2  'totale esercizi presenti
        esercx = 1 : ActiveStep = 1 : sotto_es = 1 : sotto_sotto_es = 1 : NumberOfItems = 0

        prep_intervento() ' parte SEMPRE ex primo e con 0 scriv e C. Dig. vuoto!!!!!

    End Sub

    Public Sub ritorno_int()
        ritorno()

    End Sub


    Private Sub ritorno()

        ' The counter shows how many exercises remain after the current one: 2 − 1 = 1 on the
        ' first, 0 on the last.
        MainForm.conta_es.text = ult_eserc - esercx 'gestisce GI del numero degli esercizi

        ' A value of esercx outside 1 to 12 matches no Case, and nothing is drawn.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
    End Sub
End Module
