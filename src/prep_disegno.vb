''' <summary>
''' The drawing sheet MainForm.p and what is drawn on it, and the squared rectangles made of
''' labels. Sheet coordinates are design units inside p (x times rs, y times FontScale); radii
''' scale by FontScale so that circles stay round.
''' </summary>
Partial Public Module prep_disegno
    ' The sheet's own bitmap: drawings go into it and stay until p_foglio_dis_6 starts a new one.
    Private tela As Bitmap
    ' The pupil's segment (att_linea_spezz_speciale), painted over the bitmap and not into it:
    ' clicks made (0, 1 or 2; the points are in CLICCX/CLICCY), colour, width and dot size.
    Friend seg_n As Integer
    Friend seg_col As Color = Color.Black
    Friend seg_w As Single = 3
    Friend seg_punto As Single = 3
    ' The last squared rectangle drawn: corner and side in design units, colour, its l2_t
    ' member, its first l3_t cell, and its columns and rows.
    Friend rett_x, rett_y, rett_lato As Double
    Friend rett_col As Color
    Friend rett_l2, rett_l3, rett_c, rett_r As Integer

    ''' <summary>
    ''' A Graphics on the sheet's bitmap. p is shown, and if its Image is not the sheet's own
    ''' bitmap (none, or a store picture) a new one is made with that picture drawn in.
    ''' </summary>
    Friend Function foglio() As Graphics
        With MainForm.p
            .Visible = True
            If tela Is Nothing OrElse .Image IsNot tela Then
                Dim b As New Bitmap(Math.Max(1, .ClientSize.Width), Math.Max(1, .ClientSize.Height))
                If .Image IsNot Nothing Then
                    Using g As Graphics = Graphics.FromImage(b)
                        g.DrawImage(.Image, 0, 0, b.Width, b.Height)
                    End Using
                End If
                tela = b
                .Image = b
                seg_n = 0
            End If
        End With
        Return Graphics.FromImage(tela)
    End Function

    ''' <summary>
    ''' Places the sheet (height, width, left, top in design units, form coordinates), colours
    ''' it and starts a fresh, empty drawing. attiva is always True.
    ''' </summary>
    Sub p_foglio_dis_6(ByVal altezza As Object, ByVal larghezza As Object, ByVal sinistra As Object,
                       ByVal alto As Object, ByVal colore As Object, ByVal attiva As Object)
        With MainForm.p
            .SetBounds(SX(sinistra), SY(alto), SX(larghezza), SY(altezza))
            .BackColor = colore
            .SizeMode = PictureBoxSizeMode.Normal
            .Image = Nothing
        End With
        foglio().Dispose()
        MainForm.p.Refresh()
    End Sub

    ''' <summary>
    ''' Draws a circle (centre and radius in design units) cut into n_settori equal sectors from
    ''' 12 o'clock clockwise, the first n_colorati of them coloured.
    ''' </summary>
    Sub p_cerchio_sett_2(ByVal cx As Object, ByVal cy As Object, ByVal raggio As Object,
                         ByVal n_settori As Object, ByVal n_colorati As Object)
        Dim stato(CInt(n_settori) - 1) As Boolean
        For i As Integer = 0 To Math.Min(CInt(n_colorati), CInt(n_settori)) - 1
            stato(i) = True
        Next
        cerchio_settori(SX(cx), SY(cy), raggio * FontScale, stato)
    End Sub

    ''' <summary>Draws a circle in p pixels with one sector per entry of stato, coloured where True.</summary>
    Friend Sub cerchio_settori(ByVal cx As Single, ByVal cy As Single, ByVal r As Single, ByVal stato() As Boolean)
        Dim n As Integer = stato.Length
        Using g As Graphics = foglio(), pieno As New SolidBrush(Color.Red), penna As New Pen(Color.Black, 2)
            For i As Integer = 0 To n - 1
                g.FillPie(If(stato(i), pieno, Brushes.White), cx - r, cy - r, 2 * r, 2 * r, -90 + i * 360.0F / n, 360.0F / n)
                If n > 1 Then g.DrawPie(penna, cx - r, cy - r, 2 * r, 2 * r, -90 + i * 360.0F / n, 360.0F / n)
            Next
            g.DrawEllipse(penna, cx - r, cy - r, 2 * r, 2 * r)
        End Using
        MainForm.p.Invalidate()
    End Sub

    ''' <summary>Joins the points (xs(i), ys(i)) in order with a line of the given colour and width.</summary>
    Sub p_linea_spezz_2(ByVal xs As Object, ByVal ys As Object, ByVal colore As Object, ByVal spessore As Object)
        Using g As Graphics = foglio(), penna As New Pen(CType(colore, Color), CSng(spessore))
            For i As Integer = 1 To UBound(xs)
                g.DrawLine(penna, SX(xs(i - 1)), SY(ys(i - 1)), SX(xs(i)), SY(ys(i)))
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws a grid of n_righe by n_colonne cells of lato_x by lato_y whose bottom-left corner
    ''' is (x0, y_base). The brush and the font size are not used.
    ''' </summary>
    Sub p_reticolo4_bmp(ByVal x0 As Object, ByVal y_base As Object, ByVal lato_x As Object, ByVal lato_y As Object,
                        ByVal n_righe As Object, ByVal n_colonne As Object, ByVal col_linee As Object,
                        ByVal pennello As Object, ByVal font_size As Object, ByVal spessore As Object)
        Dim alto As Object = y_base - n_righe * lato_y
        Dim destra As Object = x0 + n_colonne * lato_x
        Using g As Graphics = foglio(), penna As New Pen(CType(col_linee, Color), CSng(spessore))
            For c As Integer = 0 To n_colonne
                g.DrawLine(penna, SX(x0 + c * lato_x), SY(alto), SX(x0 + c * lato_x), SY(y_base))
            Next
            For r As Integer = 0 To n_righe
                g.DrawLine(penna, SX(x0), SY(alto + r * lato_y), SX(destra), SY(alto + r * lato_y))
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    ''' <summary>Draws a straight segment from (x1, y1) to (x2, y2).</summary>
    Sub p_segm_bmp(ByVal x1 As Object, ByVal y1 As Object, ByVal x2 As Object, ByVal y2 As Object,
                   ByVal colore As Object, ByVal spessore As Object)
        p_linea_spezz_2({x1, x2}, {y1, y2}, colore, spessore)
    End Sub

    ''' <summary>Writes testi(i) with fonts(i) and pennelli(i), its top-left corner at (xs(i), ys(i)).</summary>
    Sub p_testo3_8_bmp(ByVal xs As Object, ByVal ys As Object, ByVal testi As Object, ByVal fonts As Object, ByVal pennelli As Object)
        Using g As Graphics = foglio()
            For i As Integer = 0 To UBound(testi)
                g.DrawString(CStr(Item(testi, i)), Item(fonts, i), Item(pennelli, i), SX(Item(xs, i)), SY(Item(ys, i)))
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    ''' <summary>
    ''' A vertical fraction (design units, form coordinates): the numerator in a box of larg by
    ''' alt at (x, y), the denominator in the next t7_t box below, and the bar, a LineBoxes line
    ''' in col_testo, between them.
    ''' </summary>
    Sub p_fraz_t7_2(ByVal x As Object, ByVal y As Object, ByVal larg As Object, ByVal alt As Object,
                    ByVal numeratore As Object, ByVal denominatore As Object, ByVal col_sfondo As Object,
                    ByVal font As Object, ByVal col_testo As Object)
        Dim k As Integer = prendi(t7_t, 2)
        Dim testi() As Object = {numeratore, denominatore}
        For i As Integer = 0 To 1
            With t7_t(k + i)
                .Text = CStr(testi(i))
                .Font = font
                .ForeColor = col_testo
                .BackColor = col_sfondo
                .TextAlign = HorizontalAlignment.Center
                .BorderStyle = BorderStyle.FixedSingle
                .ReadOnly = True
                .SetBounds(SX(x), SY(y + i * (alt + 4)), SX(larg), SY(alt))
                .Tag = Nothing
                .Enabled = True
                .Visible = True
                .BringToFront()
            End With
        Next
        Dim lin As Label = LineBoxes(prendi(LineBoxes, 1))
        etichetta(lin, SX(x), SY(y + alt + 1), SX(larg), Math.Max(2, SY(2)), col_testo)
    End Sub

    ''' <summary>
    ''' The label of a mixed number (design units, form coordinates; height before width): testo
    ''' on the left in Arial bold font_size. It goes to the back, so the fraction boxes made
    ''' before it stay in front. col_bordo is not used: the label has no border.
    ''' </summary>
    Sub p_misto_l2(ByVal x As Object, ByVal y As Object, ByVal alt As Object, ByVal larg As Object, ByVal testo As Object,
                   ByVal col_sfondo As Object, ByVal col_bordo As Object, ByVal font_size As Object, ByVal col_testo As Object)
        Dim l As Label = l2_t(prendi(l2_t, 1))
        etichetta(l, SX(x), SY(y), SX(larg), SY(alt), col_sfondo)
        l.Text = CStr(testo)
        l.Font = New Font("Arial", SF(font_size), FontStyle.Bold)
        l.ForeColor = col_testo
        l.TextAlign = ContentAlignment.MiddleLeft
        l.SendToBack()
    End Sub

    ''' <summary>
    ''' A rectangle of n_colonne by n_righe squares of side lato, top-left corner (x, y) (design
    ''' units, form coordinates): the next l2_t label in colore, and one l3_t cell per square,
    ''' bordered and in colore too, numbered row by row after the cells of the rectangles drawn
    ''' before it in the same step.
    ''' </summary>
    Sub prep_rettangolo_con_reticolo(ByVal x As Object, ByVal y As Object, ByVal lato As Object,
                                     ByVal n_colonne As Object, ByVal n_righe As Object, ByVal colore As Object)
        rett_x = x : rett_y = y : rett_lato = lato : rett_col = colore
        rett_l2 = prendi(l2_t, 1)
        rett_l3 = prendi(l3_t, n_colonne * n_righe)
        rett_c = 0 : rett_r = 0
        posa_rettangolo(n_colonne, n_righe)
    End Sub

    ''' <summary>Lays out the last squared rectangle as c columns by r rows, hiding the cells it no longer uses.</summary>
    Friend Sub posa_rettangolo(ByVal c As Integer, ByVal r As Integer)
        For i As Integer = c * r To rett_c * rett_r - 1
            l3_t(rett_l3 + i).Visible = False
        Next
        rett_c = c : rett_r = r
        etichetta(l2_t(rett_l2), SX(rett_x), SY(rett_y), SX(rett_x + c * rett_lato) - SX(rett_x),
                  SY(rett_y + r * rett_lato) - SY(rett_y), rett_col)
        For i As Integer = 0 To c * r - 1
            Dim x0 As Double = rett_x + (i Mod c) * rett_lato
            Dim y0 As Double = rett_y + (i \ c) * rett_lato
            etichetta(l3_t(rett_l3 + i), SX(x0), SY(y0), SX(x0 + rett_lato) - SX(x0), SY(y0 + rett_lato) - SY(y0), rett_col)
            l3_t(rett_l3 + i).BorderStyle = BorderStyle.FixedSingle
        Next
    End Sub

    ''' <summary>
    ''' The plain coloured rectangle lt(1), no text and no border (design units, form
    ''' coordinates).
    ''' </summary>
    Sub prep_rettangolo_colorato(ByVal x As Object, ByVal y As Object, ByVal larghezza As Object,
                                 ByVal altezza As Object, ByVal colore As Object)
        etichetta(lt(1), SX(x), SY(y), SX(larghezza), SY(altezza), colore)
    End Sub

    ' Re-initialises a label as an empty coloured box at the given pixel bounds, shown in front.
    Private Sub etichetta(ByVal l As Label, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal colore As Color)
        l.Text = ""
        l.Image = Nothing
        l.BorderStyle = BorderStyle.None
        l.BackColor = colore
        l.ForeColor = Color.Black
        l.SetBounds(x, y, w, h)
        l.Tag = Nothing
        l.Enabled = True
        l.Visible = True
        l.BringToFront()
    End Sub
End Module
