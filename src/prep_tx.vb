''' <summary>
''' Text boxes from parallel arrays (item k of each array, a shorter array repeating its last
''' value), in design units: read-only, the typing checkers write into them.
''' </summary>
Public Module prep_tx
    ''' <summary>The cards (Cards): one box per text.</summary>
    Sub p_t(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal sfondo As Object,
            ByVal col_testo As Object, ByVal fonts As Object)
        caselle(Cards, h, w, testi, x, y, sfondo, col_testo, fonts)
    End Sub

    ''' <summary>Boxes in t6_t, as p_t; the first stays on top (the exponent "2" laid over the unit box's corner).</summary>
    Sub p_t6(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal sfondo As Object,
             ByVal col_testo As Object, ByVal fonts As Object)
        caselle(t6_t, h, w, testi, x, y, sfondo, col_testo, fonts)
        t6_t(ultimo_primo(t6_t)).BringToFront()
    End Sub

    ''' <summary>Boxes in t7_t, as p_t.</summary>
    Sub p_t7(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal sfondo As Object,
             ByVal col_testo As Object, ByVal fonts As Object)
        caselle(t7_t, h, w, testi, x, y, sfondo, col_testo, fonts)
    End Sub

    ''' <summary>Boxes in t8_t, as p_t.</summary>
    Sub p_t8(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal sfondo As Object,
             ByVal col_testo As Object, ByVal fonts As Object)
        caselle(t8_t, h, w, testi, x, y, sfondo, col_testo, fonts)
    End Sub

    ''' <summary>The cards (Cards) with black text in Arial bold size.</summary>
    Sub p_t_7(ByVal h As Object, ByVal w As Object, ByVal x As Object, ByVal y As Object, ByVal testi As Object, ByVal size As Object,
              ByVal sfondo As Object)
        caselle(Cards, h, w, testi, x, y, sfondo, Color.Black, New Font("arial", SF(size), FontStyle.Bold))
    End Sub

    ''' <summary>The white operation boxes (AnswerBoxes), width before height, black text in Arial bold size.</summary>
    Sub p_t2_7(ByVal w As Object, ByVal h As Object, ByVal x As Object, ByVal y As Object, ByVal sfondo As Object, ByVal testi As Object,
               ByVal size As Object)
        caselle(AnswerBoxes, h, w, testi, x, y, sfondo, Color.Black, New Font("arial", SF(size), FontStyle.Bold))
    End Sub

    ' One box per text in the next members of arr.
    Private Sub caselle(ByVal arr As TextBox(), ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object,
                        ByVal y As Object, ByVal sfondo As Object, ByVal col_testo As Object, ByVal fonts As Object)
        Dim p As Integer = prendi(arr, conta(testi))
        For k As Integer = 0 To conta(testi) - 1
            membro(arr(p + k), Item(x, k), Item(y, k), Item(w, k), Item(h, k), Item(testi, k), Item(fonts, k), Item(col_testo, k), Item(sfondo, k))
        Next
    End Sub
End Module
