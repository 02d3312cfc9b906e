' The loaders that partenza calls: each creates its array of hidden controls on MainForm once
' (members 1..n; a second call does nothing). The tag names the array in the event record.

Public Module carica_ct
    ''' <summary>
    ''' Tag "c" is the one att_risposte_c accepts; it reads ct(i) only for primo_cb &lt;= i &lt;
    ''' primo_cb + n_cb, so those indices must stay within the 80 members.
    ''' </summary>
    Public ct() As Button

    Sub carica_80button()
        If ct Is Nothing Then ct = nuovi(Of Button)(80, "c")
    End Sub
End Module

Public Module carica_lt
    Public lt() As Label

    Sub carica_70label()
        If lt Is Nothing Then lt = nuovi(Of Label)(70, "lt")
    End Sub
End Module

Public Module carica_l1_t
    Public l1_t() As Label

    Sub carica_label1()
        If l1_t Is Nothing Then l1_t = nuovi(Of Label)(50, "l1_t")
    End Sub
End Module

Public Module carica_l2_t
    Public l2_t() As Label

    Sub carica_30label2()
        If l2_t Is Nothing Then l2_t = nuovi(Of Label)(30, "l2_t")
    End Sub
End Module

Public Module carica_l3_t
    Public l3_t() As Label

    Sub carica_label3()
        If l3_t Is Nothing Then l3_t = nuovi(Of Label)(100, "l3_t")
    End Sub
End Module

Public Module carica_tt
    Public Cards() As TextBox

    Sub carica_30textbox()
        ' Cards(n) is the single text box that att_scrivi_etich_mezzo_t_5 hands to the gap
        ' checker.
        If Cards Is Nothing Then Cards = nuovi(Of TextBox)(30, "tt")
    End Sub
End Module

Public Module carica_t1_t
    Public t1_t() As TextBox

    Sub carica_10textbox1()
        If t1_t Is Nothing Then t1_t = nuovi(Of TextBox)(10, "t1_t")
    End Sub
End Module

Public Module carica_pt
    ''' <summary>
    ''' Tag "im" is what att_imm.vb compares against, both for drags (pt 1 to UBound(pt)) and for
    ''' presses passed on from a disabled cover.
    ''' </summary>
    Public pt() As PictureBox

    Sub carica_50picturebox()
        ' The call creates 60 members, whatever number the sub's name carries.
        If pt Is Nothing Then pt = nuovi(Of PictureBox)(60, "im")
    End Sub
End Module

Public Module carica_p1_t
    Public p1_t() As PictureBox

    Sub carica_10picturebox1()
        If p1_t Is Nothing Then p1_t = nuovi(Of PictureBox)(10, "p1_t")
    End Sub
End Module

Public Module carica_p2_t
    Public p2_t() As PictureBox

    Sub carica_10picturebox2()
        If p2_t Is Nothing Then p2_t = nuovi(Of PictureBox)(10, "p2_t")
    End Sub
End Module

Public Module carica_p3_t
    Public p3_t() As PictureBox

    Sub carica_picturebox3()
        If p3_t Is Nothing Then p3_t = nuovi(Of PictureBox)(10, "p3_t")
    End Sub
End Module

Public Module carica_pat
    Public pat() As Panel

    Sub carica_10panel()
        If pat Is Nothing Then pat = nuovi(Of Panel)(10, "pat")
    End Sub
End Module

Public Module carica_sch_ar_picturebox
    Public sch_ar_picturebox() As PictureBox

    Sub carica_sch_ar()
        If sch_ar_picturebox Is Nothing Then sch_ar_picturebox = nuovi(Of PictureBox)(10, "sch_ar")
    End Sub
End Module

Public Module carica_op_t
    Public OperationBoxes() As Label

    Sub carica_40_label_op()
        ' op_casella reaches op_primo - 1 + (riga - 1) * nCols + colonna. For example, with
        ' op_primo 1, a grid 8 wide, row 3 and column 5, that is index 21. Every cell of a grid
        ' must fall within these 130 members.
        If OperationBoxes Is Nothing Then OperationBoxes = nuovi(Of Label)(130, "op_t")
    End Sub
End Module

Public Module carica_lin_t
    Public LineBoxes() As Label

    Sub carica_10lin()
        If LineBoxes Is Nothing Then LineBoxes = nuovi(Of Label)(10, "lin_t")
    End Sub
End Module

Public Module carica_elliss_t
    Public elliss_t() As PictureBox

    Sub carica_10elliss()
        ' att_imm.vb takes the Bounds of the member given by ultimo_primo as the ellipse that the
        ' centres of the pictures are tested against.
        If elliss_t Is Nothing Then elliss_t = nuovi(Of PictureBox)(10, "elliss_t")
    End Sub
End Module

Public Module carica_st
    Public st() As Label

    Sub carica_20s()
        If st Is Nothing Then st = nuovi(Of Label)(20, "st")
    End Sub
End Module

Public Module carica_s1_t
    Public s1_t() As Label

    Sub carica_20s1()
        If s1_t Is Nothing Then s1_t = nuovi(Of Label)(20, "s1_t")
    End Sub
End Module

Public Module carica_t2_t
    Public AnswerBoxes() As TextBox

    Sub carica_textbox2()
        ' operazione gives AnswerBoxes(n) as the only box to type in, so n must lie within the 10
        ' members.
        If AnswerBoxes Is Nothing Then AnswerBoxes = nuovi(Of TextBox)(10, "t2_t")
    End Sub
End Module

Public Module carica_t3_t
    Public t3_t() As TextBox

    Sub carica_textbox3()
        If t3_t Is Nothing Then t3_t = nuovi(Of TextBox)(10, "t3_t")
    End Sub
End Module

Public Module carica_t4_t
    Public t4_t() As TextBox

    Sub carica_textbox4()
        ' With tag "t4_t", a mousedown's index selects t4_t(i) directly in attiva_scrivi.passo,
        ' and att_risposte_t4 collects its right cells from this array.
        If t4_t Is Nothing Then t4_t = nuovi(Of TextBox)(30, "t4_t")
    End Sub
End Module

Public Module carica_t5_t
    Public t5_t() As TextBox

    Sub carica_textbox5()
        If t5_t Is Nothing Then t5_t = nuovi(Of TextBox)(10, "t5_t")
    End Sub
End Module

Public Module carica_t6_t
    Public t6_t() As TextBox

    Sub carica_textbox6()
        If t6_t Is Nothing Then t6_t = nuovi(Of TextBox)(10, "t6_t")
    End Sub
End Module

Public Module carica_t7_t
    Public t7_t() As TextBox

    Sub carica_textbox7()
        If t7_t Is Nothing Then t7_t = nuovi(Of TextBox)(10, "t7_t")
    End Sub
End Module

Public Module carica_t8_t
    Public t8_t() As TextBox

    Sub carica_textbox8()
        If t8_t Is Nothing Then t8_t = nuovi(Of TextBox)(10, "t8_t")
    End Sub
End Module

Public Module carica_mag_imm_picturebox
    ' The picture store. The pictures the lessons use are blank framed placeholders: the art is missing.
    Public mag_imm_picturebox() As PictureBox
    ''' <summary>
    ''' These indices get a bitmap; all of them are at most 600, so they fall inside the array made
    ''' below.
    ''' </summary>
    Private ReadOnly numeri As Integer() = {2, 291, 292, 293, 403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416,
        417, 418, 419, 420, 421, 422, 423, 424, 427, 428, 471, 472, 473, 474, 475, 476, 508, 509}

    Sub carica_mag_imm()
        ' The early exit keeps a second call from replacing the array and the pictures the lessons
        ' already show.
        If mag_imm_picturebox IsNot Nothing Then Exit Sub
        ' ReDim to 600 gives indices 0 to 600. Every slot holds a PictureBox, so a lesson can read
        ' any index without a null check; slots not listed in numeri have no Image.
        ReDim mag_imm_picturebox(600)
        For i As Integer = 0 To 600
            mag_imm_picturebox(i) = New PictureBox()
        Next
        For Each n As Integer In numeri
            Dim b As New Bitmap(60, 60)
            ' Using disposes only the Graphics; the bitmap lives on as the PictureBox's Image.
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.White)
                ' A 59 by 59 outline starting at 0 covers pixels 0 to 59, the outermost ring of
                ' the 60 pixel bitmap.
                g.DrawRectangle(Pens.Gray, 0, 0, 59, 59)
            End Using
            mag_imm_picturebox(n).Image = b
        Next
    End Sub
End Module
