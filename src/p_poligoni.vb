''' <summary>
''' Regular polygons and the protractor on the sheet MainForm.p. The polygon procedures take
''' pixels of p (their callers scale); the protractor takes design units. Angles are in degrees,
''' clockwise from 12 o'clock.
''' </summary>
Public Module poligoni
    ' The live polygon that the pupil moves or turns: painted over the sheet's bitmap, not into
    ' it. pol_x0/pol_y0 is where it was made, pol_x/pol_y where it is now. It belongs to the
    ' lesson and exercise in pol_chiave.
    Friend pol_x, pol_y, pol_x0, pol_y0, pol_r, pol_spessore, pol_angolo As Double
    Friend pol_n As Integer
    Friend pol_bordo, pol_pieno As Color
    Private pol_chiave As String = ""
    Private agganciato As PictureBox

    ''' <summary>
    ''' Draws into the sheet a regular polygon (centre cx, cy and radius in pixels of p) filled with
    ''' col_pieno and outlined with col_bordo; its first vertex is at angolo.
    ''' </summary>
    Sub crea_poligono_pieno_bmp(ByVal cx As Object, ByVal cy As Object, ByVal col_bordo As Object, ByVal col_pieno As Object,
                                ByVal spessore As Object, ByVal raggio As Object, ByVal n_lati As Object, ByVal angolo As Object)
        Using g As Graphics = lavagna()
            disegna_poligono(g, cx, cy, col_bordo, col_pieno, spessore, raggio, n_lati, angolo)
        End Using
        MainForm.p.Invalidate()
    End Sub

    ''' <summary>
    ''' Makes the live polygon (same arguments as crea_poligono_pieno_bmp), replacing the last one;
    ''' the pupil moves or turns it with att_trasl_pol_reg_ret_ok or att_rotaz_pol_reg_ret_ok.
    ''' </summary>
    Sub crea_poligono_pieno(ByVal cx As Object, ByVal cy As Object, ByVal col_bordo As Object, ByVal col_pieno As Object,
                            ByVal spessore As Object, ByVal raggio As Object, ByVal n_lati As Object, ByVal angolo As Object)
        pol_x = cx : pol_y = cy : pol_x0 = cx : pol_y0 = cy
        pol_bordo = col_bordo : pol_pieno = col_pieno : pol_spessore = spessore
        pol_r = raggio : pol_n = n_lati : pol_angolo = angolo
        pol_chiave = n_intervento & "/" & esercx
        lavagna().Dispose()
        If agganciato IsNot MainForm.p Then
            AddHandler MainForm.p.Paint, AddressOf p_Paint
            agganciato = MainForm.p
        End If
        MainForm.p.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws into the sheet a protractor: a circle (centre and radius in design units) with
    ''' n_divisioni ticks from 0 at 12 o'clock clockwise, each labelled with its degrees.
    ''' </summary>
    Sub p_goniom_bis(ByVal cx As Object, ByVal cy As Object, ByVal font_size As Object, ByVal pennello As Object,
                     ByVal raggio As Object, ByVal n_divisioni As Object)
        Dim x As Single = cx * rs, y As Single = cy * FontScale, r As Single = raggio * FontScale
        Using g As Graphics = lavagna(), penna As New Pen(CType(pennello, Brush), 2), f As New Font("Arial", SF(font_size), FontStyle.Bold)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.DrawEllipse(penna, x - r, y - r, 2 * r, 2 * r)
            For i As Integer = 0 To n_divisioni - 1
                Dim gradi As Double = i * 360 / n_divisioni
                Dim s As Single = Math.Sin(gradi * Math.PI / 180), c As Single = Math.Cos(gradi * Math.PI / 180)
                g.DrawLine(penna, x + r * s, y - r * c, x + (r - 10) * s, y - (r - 10) * c)
                Dim testo As String = CStr(gradi)
                Dim m As SizeF = g.MeasureString(testo, f)
                Dim d As Single = r + Math.Max(m.Width, m.Height) / 2 + 2
                g.DrawString(testo, f, CType(pennello, Brush), x + d * s - m.Width / 2, y - d * c - m.Height / 2)
            Next
        End Using
        MainForm.p.Invalidate()
    End Sub

    ' The sheet's bitmap, made when p has none; p is shown.
    Private Function lavagna() As Graphics
        With MainForm.p
            .Visible = True
            If .Image Is Nothing Then .Image = New Bitmap(Math.Max(1, .ClientSize.Width), Math.Max(1, .ClientSize.Height))
            Return Graphics.FromImage(.Image)
        End With
    End Function

    Private Sub disegna_poligono(ByVal g As Graphics, ByVal cx As Double, ByVal cy As Double, ByVal col_bordo As Color, ByVal col_pieno As Color,
                                 ByVal spessore As Single, ByVal r As Double, ByVal n As Integer, ByVal angolo As Double)
        Dim v(n - 1) As PointF
        For j As Integer = 0 To n - 1
            Dim t As Double = (angolo + j * 360 / n) * Math.PI / 180
            v(j) = New PointF(cx + r * Math.Sin(t), cy - r * Math.Cos(t))
        Next
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Using b As New SolidBrush(col_pieno), penna As New Pen(col_bordo, spessore)
            g.FillPolygon(b, v)
            g.DrawPolygon(penna, v)
        End Using
    End Sub

    ' Paints the live polygon while its lesson and exercise are shown.
    Private Sub p_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        If pol_chiave <> n_intervento & "/" & esercx Then Exit Sub
        disegna_poligono(e.Graphics, pol_x, pol_y, pol_bordo, pol_pieno, pol_spessore, pol_r, pol_n, pol_angolo)
    End Sub
End Module
