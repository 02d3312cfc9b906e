Partial Module flusso
    ''' <summary>
    ''' Ends a step: the next step on the same screen, or the next exercise on a cleared one. After
    ''' the last exercise the lesson's code is kept and RecapStep opens.
    ''' </summary>
    Sub fine()
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        If ActiveStep < eserc(esercx) Then
            ActiveStep += 1
        Else
            esercx += 1
            ActiveStep = 1
            scarica_es()
        End If
        If esercx > ult_eserc Then
            n_scelto = n_intervento
            n_intervento = -3
            entrata.comincia()
            Exit Sub
        End If
        memorizza("inizio")
        entrata.ritorno()
    End Sub
End Module

Partial Public Module attiva
    ''' <summary>A step that asks for nothing: armed on its set-up call, Continue ends it.</summary>
    Sub att_niente()
        If sotto_es = 1 Then
            p_inizio(2, True)
        ElseIf memorizza(, , , , , , , , , , , True) = "inizio" Then
            fine()
        End If
    End Sub
End Module
