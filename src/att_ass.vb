Public Module att_ass
    ' chiave(i): the left label (1-based) that matches right label i + 1; scelto: the position
    ' (0-based, left column first) of the label picked, -1 none; fatti: the labels matched.
    Private chiave() As Object
    Private scelto As Integer = -1
    Private colore_scelto As Color
    Private fatti() As Boolean
    Private coppie As Integer

    ''' <summary>
    ''' Matching the two columns of the last p_ass_vert_l2_12: click a label in one column, then
    ''' the one that goes with it in the other. chiave(i) is the left label that matches right
    ''' label i. A right pair takes the next colour of the marks, a wrong one is an error; when
    ''' all are matched the step is done. Armed at sotto_es = 1; later calls' keys are ignored.
    ''' </summary>
    Sub att_ass_l2(ByVal ParamArray key() As Object)
        If sotto_es = 1 Then
            chiave = key
            scelto = -1
            coppie = 0
            ReDim fatti(2 * ass_n - 1)
            MainForm.inizio.Enabled = False
            MainForm.ActiveControl = Nothing
            sotto_es = 2
            Exit Sub
        End If
        Dim tag As Object = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If tag = "inizio" Then fine()
            Exit Sub
        End If
        Dim i As Integer = memorizza(, , , , , , , , True) - ass_primo
        If tag <> "l2_t" OrElse memorizza(, , , , , , , , , , , , , True) <> "mousedown" OrElse
           i < 0 OrElse i >= 2 * ass_n OrElse fatti(i) Then Exit Sub
        If scelto >= 0 AndAlso (scelto < ass_n) <> (i < ass_n) Then
            Dim sin As Integer = Math.Min(scelto, i), des As Integer = Math.Max(scelto, i) - ass_n
            If chiave(des) = sin + 1 Then
                Dim c As Color = Item(ass_segni, coppie Mod conta(ass_segni))
                l2_t(ass_primo + sin).BackColor = c
                l2_t(ass_primo + ass_n + des).BackColor = c
                fatti(sin) = True
                fatti(ass_n + des) = True
                coppie += 1
                scelto = -1
                If coppie = chiave.Length Then
                    esatto()
                    p_inizio(3, True)
                End If
                Exit Sub
            End If
            errore()
        End If
        ' A first pick, a new pick in the same column, or a wrong pair: the pick is cleared.
        If scelto >= 0 Then l2_t(ass_primo + scelto).BackColor = colore_scelto
        If scelto >= 0 AndAlso (scelto < ass_n) <> (i < ass_n) Then
            scelto = -1
        Else
            scelto = i
            colore_scelto = l2_t(ass_primo + i).BackColor
            l2_t(ass_primo + i).BackColor = Color.Orange
        End If
    End Sub
End Module
