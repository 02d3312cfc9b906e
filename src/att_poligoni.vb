''' <summary>
''' The pupil moves or turns the live polygon (crea_poligono_pieno) with the arrow keys; Enter
''' checks it.
''' </summary>
Public Module attiva_poligoni
    Private obiettivo_x, obiettivo_y, lato, obiettivo_angolo, passo As Double

    ''' <summary>
    ''' Arrow keys move the polygon one square of lato_quadretto design units; Enter checks that it
    ''' is colonne_obiettivo squares right and righe_obiettivo squares up from where it was made.
    ''' </summary>
    Sub att_trasl_pol_reg_ret_ok(ByVal colonne_obiettivo As Object, ByVal righe_obiettivo As Object,
                                 ByVal lato_quadretto As Object, ByVal attiva As Object)
        If sotto_es = 1 Then
            obiettivo_x = colonne_obiettivo : obiettivo_y = righe_obiettivo : lato = lato_quadretto
            prepara_tasti()
            Exit Sub
        End If
        Select Case tasto()
            Case Keys.Left : pol_x -= lato * rs
            Case Keys.Right : pol_x += lato * rs
            Case Keys.Up : pol_y -= lato * FontScale
            Case Keys.Down : pol_y += lato * FontScale
            Case Keys.Enter
                verifica(Math.Round((pol_x - pol_x0) / (lato * rs)) = obiettivo_x AndAlso
                         Math.Round((pol_y0 - pol_y) / (lato * FontScale)) = obiettivo_y)
        End Select
        MainForm.p.Invalidate()
    End Sub

    ''' <summary>
    ''' Right arrow turns the polygon passo_gradi clockwise, left arrow counterclockwise; Enter
    ''' checks that its angle (a running total, not folded into 0..360) is angolo_obiettivo.
    ''' secondo is unused.
    ''' </summary>
    Sub att_rotaz_pol_reg_ret_ok(ByVal angolo_obiettivo As Object, ByVal secondo As Object, ByVal passo_gradi As Object,
                                 ByVal attiva As Object)
        If sotto_es = 1 Then
            obiettivo_angolo = angolo_obiettivo : passo = passo_gradi
            prepara_tasti()
            Exit Sub
        End If
        Select Case tasto()
            Case Keys.Right : pol_angolo += passo
            Case Keys.Left : pol_angolo -= passo
            Case Keys.Enter : verifica(Math.Abs(pol_angolo - obiettivo_angolo) < 0.5)
        End Select
        MainForm.p.Invalidate()
    End Sub

    ' The keys reach the lesson through the form (KeyPreview), which takes the focus from the
    ' buttons; Continue waits until the answer is right.
    Friend Sub prepara_tasti()
        MainForm.KeyPreview = True
        via_fuoco()
        sotto_es = 2
    End Sub

    ' The code of the key pressed down (0 for any other event); Continue ends a finished step.
    ' Shared with att_imm.vb.
    Friend Function tasto() As Integer
        If sotto_es = 3 Then
            If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
            Return 0
        End If
        If memorizza(, , , , , , , , , , , True) <> "tasto" OrElse memorizza(, , , , , , , , , , , , , True) <> "keydown" Then Return 0
        Return memorizza(, , , , , , , , , , , , True)
    End Function

    Friend Sub verifica(ByVal giusto As Boolean)
        If giusto Then
            esatto()
            p_inizio(3, True)
        Else
            errore()
        End If
    End Sub
End Module
