''' <summary>
''' Pictures from the store mag_imm_picturebox on the pt members, the cards, and the red
''' ellipse of a set. Positions are design units in form coordinates; a picture is placed by its
''' left and bottom edge, its size is the stored picture's size times its scale.
''' </summary>
Partial Public Module prep_imm
    ''' <summary>
    ''' Shows store picture numeri_imm(i) on the next pt members, left edge xs(i), bottom edge
    ''' ys(i), scaled by scale(i) (a shorter array repeats its last value). extra is unused.
    ''' </summary>
    Sub p_im2(ByVal xs As Object, ByVal ys As Object, ByVal numeri_imm As Object, ByVal scale As Object, ByVal extra As Object)
        p_im3_6(xs, ys, numeri_imm, scale, extra, True)
    End Sub

    ''' <summary>As p_im2; flags(i) says whether picture i is shown.</summary>
    Sub p_im3_6(ByVal xs As Object, ByVal ys As Object, ByVal numeri_imm As Object, ByVal scale As Object,
                ByVal extra As Object, ByVal flags As Object)
        Dim n As Integer = CType(numeri_imm, Array).Length
        Dim k As Integer = prendi(pt, n)
        For i As Integer = 0 To n - 1
            metti(pt(k + i), mag_imm_picturebox(Item(numeri_imm, i)).Image, Item(xs, i), Item(ys, i), Item(scale, i))
            pt(k + i).Visible = Item(flags, i)
        Next
    End Sub

    ''' <summary>
    ''' Draws the outline of an ellipse (left, top, height, width in design units) in colore, pen
    ''' width spessore, on the next elliss_t member.
    ''' </summary>
    Sub p_elliss(ByVal sinistra As Object, ByVal alto As Object, ByVal altezza As Object, ByVal larghezza As Object,
                 ByVal colore As Object, ByVal spessore As Object)
        Dim c As PictureBox = elliss_t(prendi(elliss_t, 1))
        c.SetBounds(SX(sinistra), SY(alto), SX(larghezza), SY(altezza))
        Dim b As New Bitmap(Math.Max(1, c.Width), Math.Max(1, c.Height)), s As Single = spessore
        Using g As Graphics = Graphics.FromImage(b), penna As New Pen(CType(colore, Color), s)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.DrawEllipse(penna, s / 2, s / 2, b.Width - s - 1, b.Height - s - 1)
        End Using
        c.BackColor = Color.Transparent
        c.SizeMode = PictureBoxSizeMode.Normal
        c.BorderStyle = BorderStyle.None
        c.Image = b
        c.Visible = True
        c.Enabled = True
        c.Tag = Nothing
        c.BringToFront()
    End Sub

    ''' <summary>
    ''' Deals n_colonne x n_righe cards face up: card i on pt(i) shows store picture immagini(i),
    ''' row by row from left x0 and bottom y0, dx and dy apart, scaled by scala. pt(n+i) is card i's
    ''' cover (its back), at the same place and hidden.
    ''' </summary>
    Sub p_carte(ByVal x0 As Object, ByVal y0 As Object, ByVal scala As Object, ByVal n_colonne As Object, ByVal n_righe As Object,
                ByVal dx As Object, ByVal dy As Object, ByVal immagini As Object)
        Dim n As Integer = n_colonne * n_righe
        Dim k As Integer = prendi(pt, 2 * n)
        Dim dorso As Bitmap = Nothing
        For i As Integer = 0 To n - 1
            Dim x As Double = x0 + (i Mod n_colonne) * dx, y As Double = y0 + (i \ n_colonne) * dy
            metti(pt(k + i), mag_imm_picturebox(Item(immagini, i)).Image, x, y, scala)
            If dorso Is Nothing Then
                dorso = New Bitmap(Math.Max(1, pt(k).Width), Math.Max(1, pt(k).Height))
                Using g As Graphics = Graphics.FromImage(dorso), penna As New Pen(Color.White, 3)
                    g.Clear(Color.Navy)
                    g.DrawRectangle(penna, 5, 5, dorso.Width - 11, dorso.Height - 11)
                End Using
            End If
            metti(pt(k + n + i), dorso, x, y, 1)
            pt(k + n + i).Bounds = pt(k + i).Bounds
            pt(k + n + i).Visible = False
        Next
    End Sub

    ' Shows picture img on c, left edge x, bottom edge y (design units), size img's times scala.
    Private Sub metti(ByVal c As PictureBox, ByVal img As Image, ByVal x As Double, ByVal y As Double, ByVal scala As Double)
        Dim w As Double = img.Width * scala, h As Double = img.Height * scala
        c.SetBounds(SX(x), SY(y - h), SX(w), SY(h))
        c.SizeMode = PictureBoxSizeMode.StretchImage
        c.BackColor = Color.Transparent
        c.BorderStyle = BorderStyle.None
        c.Image = img
        c.Visible = True
        c.Enabled = True
        c.Tag = Nothing
        c.BringToFront()
    End Sub
End Module
