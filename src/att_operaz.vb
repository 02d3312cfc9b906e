Partial Public Module attiva
    ' The grid operation being typed, kept between calls: the expected characters and their
    ' cells, the counts that reveal a line or show a message, and how many are already typed.
    Private op_car, op_col, op_rig, op_linee, op_msg, op_msg_n As Object
    Private op_nc, op_primo, op_fatti As Integer

    ''' <summary>
    ''' Checks a grid operation drawn by p_operaz. The set-up call (sotto_es 1) gives the expected
    ''' characters in typing order with their columns and rows, the counts after which the next
    ''' hidden line shows, the messages and the counts after which each shows (0 = never), and the
    ''' grid's columns (its rows and kind are not needed). Each typed character is checked: the
    ''' right one is written in its cell ("." after the digit already there) and the cursor moves
    ''' on; a wrong one is an error. After the last one: esatto, then Continue.
    ''' </summary>
    Sub att_operaz_virgola(Optional ByVal caratteri As Object = Nothing, Optional ByVal colonne As Object = Nothing,
                           Optional ByVal righe As Object = Nothing, Optional ByVal linee_a As Object = Nothing,
                           Optional ByVal messaggi As Object = Nothing, Optional ByVal messaggi_a As Object = Nothing,
                           Optional ByVal nCols As Object = 0, Optional ByVal nRows As Object = 0,
                           Optional ByVal tipo As Object = 0)
        If sotto_es = 1 Then
            op_car = caratteri : op_col = colonne : op_rig = righe
            op_linee = linee_a : op_msg = messaggi : op_msg_n = messaggi_a
            op_nc = nCols
            op_primo = ultimo_primo(OperationBoxes)
            op_fatti = 0
            sotto_es = 2
            MainForm.KeyPreview = True
            op_cursore()
        ElseIf sotto_es = 3 Then
            If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
        ElseIf memorizza(, , , , , , , , , , , , , True) = "keypress" Then
            Dim c As String = memorizza(, , , , , , , , , , , , , , True)
            If c = "," Then c = "."
            If c = "" OrElse AscW(c) < 32 Then Exit Sub
            If c <> CStr(op_car(op_fatti)) Then
                errore()
                Exit Sub
            End If
            Dim cella As Label = op_casella(op_fatti)
            cella.Text = If(c = ".", cella.Text & c, c)
            op_fatti += 1
            For Each n As Object In op_linee
                If n = op_fatti Then
                    For i As Integer = 1 To UBound(LineBoxes)
                        If LineBoxes(i).Tag = "operaz" Then
                            LineBoxes(i).Tag = Nothing
                            LineBoxes(i).Visible = True
                            Exit For
                        End If
                    Next
                End If
            Next
            For k As Integer = 0 To UBound(op_msg_n)
                If op_msg_n(k) = op_fatti AndAlso k <= UBound(op_msg) Then p_cons1(op_msg(k))
            Next
            If op_fatti > UBound(op_car) Then
                MainForm.curs.Visible = False
                esatto()
                p_inizio(3, True)
            Else
                op_cursore()
            End If
        End If
    End Sub

    ''' <summary>The same checker as att_operaz_virgola.</summary>
    Sub att_operaz_2(Optional ByVal caratteri As Object = Nothing, Optional ByVal colonne As Object = Nothing,
                     Optional ByVal righe As Object = Nothing, Optional ByVal linee_a As Object = Nothing,
                     Optional ByVal messaggi As Object = Nothing, Optional ByVal messaggi_a As Object = Nothing,
                     Optional ByVal nCols As Object = 0, Optional ByVal nRows As Object = 0,
                     Optional ByVal tipo As Object = 0)
        att_operaz_virgola(caratteri, colonne, righe, linee_a, messaggi, messaggi_a, nCols, nRows, tipo)
    End Sub

    ''' <summary>The same checker as att_operaz_virgola.</summary>
    Sub att_operaz(Optional ByVal caratteri As Object = Nothing, Optional ByVal colonne As Object = Nothing,
                   Optional ByVal righe As Object = Nothing, Optional ByVal linee_a As Object = Nothing,
                   Optional ByVal messaggi As Object = Nothing, Optional ByVal messaggi_a As Object = Nothing,
                   Optional ByVal nCols As Object = 0, Optional ByVal nRows As Object = 0,
                   Optional ByVal tipo As Object = 0)
        att_operaz_virgola(caratteri, colonne, righe, linee_a, messaggi, messaggi_a, nCols, nRows, tipo)
    End Sub

    ' The cell of entry i.
    Private Function op_casella(ByVal i As Integer) As Label
        Return OperationBoxes(op_primo - 1 + (op_rig(i) - 1) * op_nc + op_col(i))
    End Function

    ' The cursor: a red bar along the bottom of the cell to fill next.
    Private Sub op_cursore()
        Dim c As Label = op_casella(op_fatti)
        MainForm.curs.SetBounds(c.Left + 2, c.Bottom - 6, c.Width - 4, 4)
        MainForm.curs.Visible = True
        MainForm.curs.BringToFront()
    End Sub
End Module
