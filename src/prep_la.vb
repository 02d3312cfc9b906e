''' <summary>
''' Labels from parallel arrays (item k of each array, a shorter array repeating its last value),
''' in design units, and the re-initialising of any member the p_* procedures take.
''' </summary>
Public Module prep_la
    ' The two columns of the last p_ass_vert_l2_12: l2_t(ass_primo ..) left, then right; the
    ' colours of the matched pairs.
    Public ass_primo, ass_n As Integer
    Public ass_segni As Object

    ' The coloured borders of the p_l labels (Nothing: no border).
    Private ReadOnly bordi As New Dictionary(Of Label, Pen)

    ''' <summary>Labels in lt with a border of style (0 none), width and colour; black text.</summary>
    Sub p_l(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal sfondo As Object,
            ByVal fonts As Object, ByVal stile As Object, ByVal spessore As Object, ByVal col_bordo As Object)
        Dim p As Integer = etichette(lt, h, w, testi, x, y, fonts, 2, 0, Color.Black, sfondo)
        For k As Integer = 0 To conta(testi) - 1
            Dim l As Label = lt(p + k)
            If Not bordi.ContainsKey(l) Then
                AddHandler l.Paint, AddressOf disegna_bordo
                AddHandler l.VisibleChanged, Sub(s, e) If Not l.Visible Then bordi(l) = Nothing
            End If
            bordi(l) = If(Item(stile, k) > 0, New Pen(CType(Item(col_bordo, k), Color), CInt(Item(spessore, k))), Nothing)
        Next
    End Sub

    ''' <summary>Labels in l1_t; align 1 left, 2 centre, 3 right; border 1 a thin frame; text then back colour.</summary>
    Sub p_l1_11(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal fonts As Object,
                ByVal allinea As Object, ByVal bordo As Object, ByVal col_testo As Object, ByVal sfondo As Object)
        etichette(l1_t, h, w, testi, x, y, fonts, allinea, bordo, col_testo, sfondo)
    End Sub

    ''' <summary>Labels in l2_t, as p_l1_11 but back colour before text colour.</summary>
    Sub p_l2(ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object, ByVal y As Object, ByVal fonts As Object,
             ByVal allinea As Object, ByVal bordo As Object, ByVal sfondo As Object, ByVal col_testo As Object)
        etichette(l2_t, h, w, testi, x, y, fonts, allinea, bordo, col_testo, sfondo)
    End Sub

    ''' <summary>Section headers in l2_t: centred black text in Arial bold size.</summary>
    Sub p_l2_7(ByVal h As Object, ByVal w As Object, ByVal x As Object, ByVal y As Object, ByVal testi As Object, ByVal size As Object,
               ByVal sfondo As Object)
        etichette(l2_t, h, w, testi, x, y, New Font("arial", SF(size), FontStyle.Bold), 2, 0, Color.Black, sfondo)
    End Sub

    ''' <summary>
    ''' The two columns of a matching exercise in l2_t: left texts at x_sin (width w_sin), right
    ''' texts at x_des (width w_des), one row every dy from y; framed, centred, Arial bold size.
    ''' segni are the colours att_ass_l2 gives the matched pairs.
    ''' </summary>
    Sub p_ass_vert_l2_12(ByVal x_sin As Object, ByVal y As Object, ByVal w_sin As Object, ByVal w_des As Object, ByVal h As Object,
                         ByVal x_des As Object, ByVal dy As Object, ByVal size As Object, ByVal sinistra As Object, ByVal destra As Object,
                         ByVal sfondo As Object, ByVal segni As Object)
        Dim f As New Font("arial", SF(size), FontStyle.Bold)
        ass_n = conta(sinistra)
        ass_primo = etichette(l2_t, h, w_sin, sinistra, x_sin, calc_posy(y, dy, ass_n, 1), f, 2, 1, Color.Black, sfondo)
        etichette(l2_t, h, w_des, destra, x_des, calc_posy(y, dy, ass_n, 1), f, 2, 1, Color.Black, sfondo)
        ass_segni = segni
    End Sub

    ' One label per text in the next members of arr; returns the first. The items are raised
    ' from the last to the first, so an earlier item stays above a later frame.
    Private Function etichette(ByVal arr As Label(), ByVal h As Object, ByVal w As Object, ByVal testi As Object, ByVal x As Object,
                               ByVal y As Object, ByVal fonts As Object, ByVal allinea As Object, ByVal bordo As Object,
                               ByVal col_testo As Object, ByVal sfondo As Object) As Integer
        Dim n As Integer = conta(testi)
        Dim p As Integer = prendi(arr, n)
        For k As Integer = n - 1 To 0 Step -1
            Dim l As Label = arr(p + k)
            membro(l, Item(x, k), Item(y, k), Item(w, k), Item(h, k), Item(testi, k), Item(fonts, k), Item(col_testo, k), Item(sfondo, k))
            l.TextAlign = Choose(Item(allinea, k), ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight)
            l.BorderStyle = If(Item(bordo, k) = 1, BorderStyle.FixedSingle, BorderStyle.None)
        Next
        Return p
    End Function

    Private Sub disegna_bordo(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim l As Label = sender
        Dim pen As Pen = bordi(l)
        If pen Is Nothing Then Exit Sub
        Dim s As Integer = CInt(pen.Width)
        e.Graphics.DrawRectangle(pen, s \ 2, s \ 2, l.Width - s, l.Height - s)
    End Sub

    ''' <summary>The number of items of a parallel array (1 for a single value).</summary>
    Function conta(ByVal arr As Object) As Integer
        If TypeOf arr Is Array Then Return CType(arr, Array).Length
        Return 1
    End Function

    ''' <summary>
    ''' Re-initialises a member taken with prendi at (x, y, w, h) design units: text, font,
    ''' colours, no image, no tag, enabled, shown in front; text boxes read-only, multi-line,
    ''' framed and left-aligned; labels unframed.
    ''' </summary>
    Sub membro(ByVal c As Control, ByVal x As Object, ByVal y As Object, ByVal w As Object, ByVal h As Object, ByVal testo As Object,
               ByVal font As Object, ByVal col_testo As Object, ByVal sfondo As Object)
        If TypeOf c Is TextBoxBase Then
            Dim t As TextBoxBase = c
            t.ReadOnly = True
            t.Multiline = True
            t.WordWrap = True
            t.BorderStyle = BorderStyle.FixedSingle
            If TypeOf c Is TextBox Then CType(c, TextBox).TextAlign = HorizontalAlignment.Left
        ElseIf TypeOf c Is Label Then
            CType(c, Label).Image = Nothing
            CType(c, Label).BorderStyle = BorderStyle.None
        ElseIf TypeOf c Is ButtonBase Then
            CType(c, ButtonBase).Image = Nothing
            CType(c, ButtonBase).UseVisualStyleBackColor = False
        ElseIf TypeOf c Is PictureBox Then
            CType(c, PictureBox).Image = Nothing
        End If
        c.Text = CStr(If(testo, ""))
        If font IsNot Nothing Then c.Font = font
        c.ForeColor = col_testo
        c.BackColor = sfondo
        c.SetBounds(SX(x), SY(y), SX(w), SY(h))
        c.Tag = Nothing
        c.Enabled = True
        c.Visible = True
        c.BringToFront()
    End Sub
End Module
