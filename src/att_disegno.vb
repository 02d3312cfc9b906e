''' <summary>
''' The checkers of the drawing lessons: colouring tenths of circles, clicking a segment on the
''' sheet, resizing a squared rectangle with the arrow keys.
''' </summary>
Partial Public Module attiva_disegno
    ' att_cerchi_sett: centres and radius in p pixels, the sectors coloured, the target.
    Private cer_x(), cer_y() As Single
    Private cer_r As Single
    Private cer_stato()() As Boolean
    Private cer_obiettivo As Integer
    ' att_ingr_rettangolo_ok: the target area.
    Private ing_area As Integer
    ' The sheet that paints the pupil's segment.
    Private dipinto As PictureBox

    ''' <summary>
    ''' Clicks on p colour a tenth of a circle or clear it; Enter or OK checks that the tenths
    ''' coloured in all the circles add up to obiettivo. The set-up call gives the centres (xs,
    ''' ys), the radius (design units, sheet coordinates), the sectors per circle and the target;
    ''' the circles start empty (iniziali and attiva are not used).
    ''' </summary>
    Sub att_cerchi_sett(ByVal xs As Object, ByVal ys As Object, ByVal raggio As Object, ByVal n_settori As Object,
                        ByVal obiettivo As Object, ByVal iniziali As Object, ByVal attiva As Object)
        If sotto_es = 1 Then
            Dim n As Integer = UBound(xs)
            ReDim cer_x(n), cer_y(n), cer_stato(n)
            For i As Integer = 0 To n
                cer_x(i) = SX(xs(i))
                cer_y(i) = SY(ys(i))
                cer_stato(i) = New Boolean(CInt(n_settori) - 1) {}
            Next
            cer_r = raggio * FontScale
            cer_obiettivo = obiettivo
            MainForm.ok.Visible = True
            MainForm.ok.BringToFront()
            via_fuoco()
            sotto_es = 2
            Exit Sub
        End If
        Dim tag As Object = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If tag = "inizio" Then fine()
            Exit Sub
        End If
        If tag = "p" Then
            For i As Integer = 0 To UBound(cer_x)
                Dim dx As Double = memorizza(, , , , , , , , , True) - cer_x(i)
                Dim dy As Double = memorizza(, , , , , , , , , , True) - cer_y(i)
                If dx * dx + dy * dy <= cer_r * cer_r Then
                    Dim n As Integer = cer_stato(i).Length
                    Dim angolo As Double = (Math.Atan2(dx, -dy) * 180 / Math.PI + 360) Mod 360
                    Dim s As Integer = Math.Min(n - 1, Int(angolo * n / 360))
                    cer_stato(i)(s) = Not cer_stato(i)(s)
                    cerchio_settori(cer_x(i), cer_y(i), cer_r, cer_stato(i))
                End If
            Next
        ElseIf invio() OrElse (tag = "ok" AndAlso memorizza(, , , , , , , , , , , , , True) = "mousedown") Then
            Dim totale As Integer = 0
            For Each s_c In cer_stato
                totale += s_c.Count(Function(v) v)
            Next
            If totale = cer_obiettivo Then
                esatto()
                p_inizio(3, True)
            Else
                errore()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The pupil draws one segment on p: the first click is its start (CLICCX(0), CLICCY(0)), the
    ''' second its end (CLICCX(1), CLICCY(1)), in p pixels; more clicks are ignored; Space erases
    ''' it. The segment is painted over the sheet, not into its bitmap. The lesson checks it.
    ''' </summary>
    Sub att_linea_spezz_speciale(ByVal spessore As Object, ByVal dim_punto As Object, ByVal colore As Object)
        If sotto_es = 1 Then
            seg_w = spessore
            seg_punto = dim_punto
            seg_col = colore
            If dipinto IsNot MainForm.p Then
                dipinto = MainForm.p
                AddHandler dipinto.Paint, AddressOf segmento_Paint
            End If
            cancella_segmento()
            sotto_es = 2
            Exit Sub
        End If
        Dim tag As Object = memorizza(, , , , , , , , , , , True)
        If tag = "p" AndAlso seg_n < 2 Then
            CLICCX(seg_n) = memorizza(, , , , , , , , , True)
            CLICCY(seg_n) = memorizza(, , , , , , , , , , True)
            seg_n += 1
            MainForm.p.Invalidate()
        ElseIf tag = "tasto" AndAlso memorizza(, , , , , , , , , , , , , True) = "keydown" AndAlso
               memorizza(, , , , , , , , , , , , True) = Keys.Space Then
            cancella_segmento()
        End If
    End Sub

    Private Sub cancella_segmento()
        seg_n = 0
        For i As Integer = 0 To 1
            CLICCX(i) = 0
            CLICCY(i) = 0
        Next
        MainForm.p.Invalidate()
    End Sub

    Private Sub segmento_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        If seg_n = 0 Then Exit Sub
        Using b As New SolidBrush(seg_col), penna As New Pen(seg_col, seg_w)
            e.Graphics.FillEllipse(b, CLICCX(0) - seg_punto, CLICCY(0) - seg_punto, 2 * seg_punto, 2 * seg_punto)
            If seg_n = 2 Then e.Graphics.DrawLine(penna, CLICCX(0), CLICCY(0), CLICCX(1), CLICCY(1))
        End Using
    End Sub

    ''' <summary>
    ''' The arrow keys (KeyPreview is on) change the last squared rectangle drawn: right and left
    ''' add or take away a column, down and up a row (at least 1, at most 15 by 9). Enter checks
    ''' that its area is area_obiettivo squares. n_colonne and n_righe repeat its starting size.
    ''' </summary>
    Sub att_ingr_rettangolo_ok(ByVal n_colonne As Object, ByVal n_righe As Object, ByVal area_obiettivo As Object)
        If sotto_es = 1 Then
            ing_area = area_obiettivo
            via_fuoco()
            sotto_es = 2
            Exit Sub
        End If
        Dim tag As Object = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If tag = "inizio" Then fine()
            Exit Sub
        End If
        If tag <> "tasto" OrElse memorizza(, , , , , , , , , , , , , True) <> "keydown" Then Exit Sub
        Dim c As Integer = rett_c, r As Integer = rett_r
        Select Case memorizza(, , , , , , , , , , , , True)
            Case Keys.Right : c += 1
            Case Keys.Left : c -= 1
            Case Keys.Down : r += 1
            Case Keys.Up : r -= 1
            Case Keys.Enter
                If rett_c * rett_r = ing_area Then
                    esatto()
                    p_inizio(3, True)
                Else
                    errore()
                End If
                Exit Sub
        End Select
        If c >= 1 AndAlso r >= 1 AndAlso c <= 15 AndAlso r <= 9 AndAlso rett_l3 + c * r - 1 <= UBound(l3_t) Then
            posa_rettangolo(c, r)
            l2_t(rett_l2).SendToBack()
        End If
    End Sub

    ' Takes the focus off the buttons, so that Enter reaches the form as a key instead of
    ' pressing the focused button (under Mono Continue keeps the focus until it is disabled and
    ' the form takes it); Continue comes back with the right answer.
    Friend Sub via_fuoco()
        MainForm.inizio.Enabled = False
        MainForm.ActiveControl = Nothing
        MainForm.Focus()
    End Sub

    ' True when the last event is the Enter key going down.
    Friend Function invio() As Boolean
        Return memorizza(, , , , , , , , , , , True) = "tasto" AndAlso memorizza(, , , , , , , , , , , , , True) = "keydown" AndAlso
               memorizza(, , , , , , , , , , , , True) = Keys.Enter
    End Function
End Module

Partial Public Module attiva
    ''' <summary>
    ''' Covering a surface with square decimetres: a click on tile controlli(k), primo <= k <
    ''' primo + quanti, lays a square decimetre on it or takes it away; Enter checks that every
    ''' tile is covered. The same arguments come with every call.
    ''' </summary>
    Sub att_ricopri_superf_ok(ByVal controlli As Object, ByVal primo As Object, ByVal quanti As Object, ByVal attiva As Object)
        If sotto_es = 1 Then
            via_fuoco()
            sotto_es = 2
            Exit Sub
        End If
        Dim tag As Object = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If tag = "inizio" Then fine()
            Exit Sub
        End If
        Dim k As Integer = memorizza(, , , , , , , , True)
        If tag = "im" AndAlso memorizza(, , , , , , , , , , , , , True) = "mousedown" AndAlso k >= primo AndAlso k < primo + quanti Then
            Dim c As PictureBox = controlli(k)
            ' The tile's picture is the one p_tab_im keeps in its Tag, else the store's dm² square.
            c.Image = If(c.Image IsNot Nothing, Nothing, If(TypeOf c.Tag Is Image, c.Tag, mag_imm_picturebox(423).Image))
        ElseIf invio() Then
            For i As Integer = primo To primo + quanti - 1
                If controlli(i).Image Is Nothing Then
                    errore()
                    Exit Sub
                End If
            Next
            esatto()
            p_inizio(3, True)
        End If
    End Sub
End Module
