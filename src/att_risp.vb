Partial Public Module att_risp
    ' The right answers (ct indices) still to click.
    Private ReadOnly da_trovare As New List(Of Integer)

    ''' <summary>
    ''' One right button among those of the last p_c/p_c_6: giusta is its 1-based position in
    ''' that call's texts. Armed at sotto_es = 1; later calls' arguments are ignored.
    ''' </summary>
    Sub att_risposta_c(Optional ByVal giusta As Object = Nothing, Optional ByVal flag As Object = Nothing)
        att_risposte_c(giusta, flag)
    End Sub

    ''' <summary>
    ''' Every listed button among those of the last p_c/p_c_6 must be clicked (1-based positions
    ''' in that call's texts): each right one turns green, a wrong one is an error; when all are
    ''' found the step is done. Armed at sotto_es = 1; later calls' arguments are ignored.
    ''' </summary>
    Sub att_risposte_c(Optional ByVal giuste As Object = Nothing, Optional ByVal flag As Object = Nothing)
        If sotto_es = 1 Then
            da_trovare.Clear()
            For k As Integer = 0 To conta(giuste) - 1
                da_trovare.Add(primo_cb + Item(giuste, k) - 1)
            Next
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
        Dim i As Integer = memorizza(, , , , , , , , True)
        If tag <> "c" OrElse memorizza(, , , , , , , , , , , , , True) <> "mousedown" OrElse
           i < primo_cb OrElse i >= primo_cb + n_cb OrElse ct(i).BackColor = Color.LightGreen Then Exit Sub
        If Not da_trovare.Remove(i) Then
            errore()
            Exit Sub
        End If
        ct(i).BackColor = Color.LightGreen
        If da_trovare.Count = 0 Then
            esatto()
            p_inizio(3, True)
        End If
    End Sub
End Module
