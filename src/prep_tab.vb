''' <summary>Grids: the positions of a table's cells, and tables of labels, boxes and pictures.</summary>
Public Module prep_tab
    ''' <summary>The x of each cell of a table of righe by colonne, row by row: inizio + column * passo.</summary>
    Function calc_posx(ByVal inizio As Object, ByVal passo As Object, ByVal righe As Object, ByVal colonne As Object) As Integer()
        Dim r(righe * colonne - 1) As Integer
        For k As Integer = 0 To UBound(r)
            r(k) = CInt(inizio + (k Mod colonne) * passo)
        Next
        Return r
    End Function

    ''' <summary>The y of each cell of a table of righe by colonne, row by row: inizio + row * passo.</summary>
    Function calc_posy(ByVal inizio As Object, ByVal passo As Object, ByVal righe As Object, ByVal colonne As Object) As Integer()
        Dim r(righe * colonne - 1) As Integer
        For k As Integer = 0 To UBound(r)
            r(k) = CInt(inizio + (k \ colonne) * passo)
        Next
        Return r
    End Function

    ''' <summary>A table of labels in l2_t, colonne by righe cells of w by h from (x, y), neighbours sharing their border.</summary>
    Sub p_tab_l2(ByVal x As Object, ByVal y As Object, ByVal colonne As Object, ByVal righe As Object, ByVal w As Object, ByVal h As Object,
                 ByVal sfondo As Object, ByVal testi As Object, ByVal col_testo As Object, ByVal fonts As Object)
        tabella(l2_t, x, y, colonne, righe, w, h, sfondo, testi, col_testo, fonts)
    End Sub

    ''' <summary>A table of boxes in t4_t, laid out as p_tab_l2.</summary>
    Sub p_tab_t4(ByVal x As Object, ByVal y As Object, ByVal colonne As Object, ByVal righe As Object, ByVal w As Object, ByVal h As Object,
                 ByVal sfondo As Object, ByVal testi As Object, ByVal col_testo As Object, ByVal fonts As Object)
        tabella(t4_t, x, y, colonne, righe, w, h, sfondo, testi, col_testo, fonts)
    End Sub

    ''' <summary>
    ''' A table of white pictures in pt, colonne by righe cells of w by h from (x, y), 1 apart;
    ''' each keeps img in its Tag and shows it when mostra. primo is the first member the caller
    ''' expects (the members are taken as every p_* takes them).
    ''' </summary>
    Sub p_tab_im(ByVal x As Object, ByVal y As Object, ByVal colonne As Object, ByVal righe As Object, ByVal w As Object, ByVal h As Object,
                 ByVal img As Object, ByVal primo As Object, ByVal mostra As Object)
        Dim p As Integer = prendi(pt, colonne * righe)
        For k As Integer = 0 To colonne * righe - 1
            membro(pt(p + k), x + (k Mod colonne) * (w + 1), y + (k \ colonne) * (h + 1), w, h, "", Nothing, Color.Black, Color.White)
            pt(p + k).SizeMode = PictureBoxSizeMode.StretchImage
            pt(p + k).Tag = img
            If mostra Then pt(p + k).Image = img
        Next
    End Sub

    ' Cells row by row in the next members of arr: framed and centred.
    Private Sub tabella(ByVal arr As Control(), ByVal x As Object, ByVal y As Object, ByVal colonne As Object, ByVal righe As Object,
                        ByVal w As Object, ByVal h As Object, ByVal sfondo As Object, ByVal testi As Object, ByVal col_testo As Object,
                        ByVal fonts As Object)
        Dim p As Integer = prendi(arr, colonne * righe)
        For k As Integer = 0 To colonne * righe - 1
            Dim c As Control = arr(p + k)
            membro(c, x + (k Mod colonne) * (w - 1), y + (k \ colonne) * (h - 1), w, h, Item(testi, k), Item(fonts, k), col_testo, sfondo)
            If TypeOf c Is Label Then
                CType(c, Label).BorderStyle = BorderStyle.FixedSingle
                CType(c, Label).TextAlign = ContentAlignment.MiddleCenter
            Else
                CType(c, TextBox).TextAlign = HorizontalAlignment.Center
            End If
        Next
    End Sub
End Module
