''' <summary>The buttons (ct) the pupil clicks to answer, from parallel arrays, in design units.</summary>
Public Module prep_cb
    ' The buttons of the last p_c/p_c_6: ct(primo_cb) .. ct(primo_cb + n_cb - 1).
    Public primo_cb, n_cb As Integer

    ''' <summary>One button per text, black text, the back colours and fonts given.</summary>
    Sub p_c(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal sfondo As Object,
            ByVal fonts As Object)
        n_cb = conta(testi)
        primo_cb = prendi(ct, n_cb)
        For k As Integer = 0 To n_cb - 1
            membro(ct(primo_cb + k), Item(x, k), Item(y, k), Item(w, k), Item(h, k), Item(testi, k), Item(fonts, k), Color.Black, Item(sfondo, k))
        Next
    End Sub

    ''' <summary>Grey panels: one button per text, black text in Arial bold size.</summary>
    Sub p_c_6(ByVal h As Object, ByVal w As Object, ByVal x As Object, ByVal y As Object, ByVal size As Object, ByVal testi As Object)
        p_c(h, w, testi, x, y, Color.DarkGray, New Font("arial", SF(size), FontStyle.Bold))
    End Sub
End Module
