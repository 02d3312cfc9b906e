''' <summary>
''' The pupil drags pictures into the set drawn by p_elliss; Enter checks which are inside.
''' </summary>
Public Module attiva_imm
    Private giusti As Array
    Private n_imm As Integer
    Private insieme As Rectangle
    Private trascinata As PictureBox
    Private presa As Point
    Private agganciati As PictureBox()

    ''' <summary>
    ''' The pupil drags pt(1..n_immagini) with the mouse; Enter checks that the pictures whose
    ''' centre lies inside the last p_elliss ellipse are exactly pt(indici_giusti).
    ''' </summary>
    Sub att_spost_im_ins1_ok3(ByVal indici_giusti As Object, ByVal n_immagini As Object)
        If sotto_es = 1 Then
            giusti = indici_giusti : n_imm = n_immagini
            insieme = elliss_t(ultimo_primo(elliss_t)).Bounds
            If agganciati IsNot pt Then
                For i As Integer = 1 To UBound(pt)
                    AddHandler pt(i).MouseMove, AddressOf pt_MouseMove
                    AddHandler pt(i).MouseUp, AddressOf pt_MouseUp
                Next
                agganciati = pt
            End If
            prepara_tasti()
            Exit Sub
        End If
        Dim k As Integer = memorizza(, , , , , , , , True)
        If tasto() = Keys.Enter Then
            Dim giusto As Boolean = True
            For i As Integer = 1 To n_imm
                Dim c As Point = pt(i).Location + New Size(pt(i).Width \ 2, pt(i).Height \ 2)
                Dim dx As Double = (c.X - insieme.X - insieme.Width / 2) / (insieme.Width / 2)
                Dim dy As Double = (c.Y - insieme.Y - insieme.Height / 2) / (insieme.Height / 2)
                Dim dentro As Boolean = pt(i).Visible AndAlso dx * dx + dy * dy <= 1
                If dentro <> (Array.IndexOf(giusti, i) >= 0) Then giusto = False
            Next
            verifica(giusto)
        ElseIf sotto_es = 2 AndAlso memorizza(, , , , , , , , , , , True) = "im" AndAlso
               memorizza(, , , , , , , , , , , , , True) = "mousedown" AndAlso k >= 1 AndAlso k <= n_imm Then
            trascinata = pt(k)
            presa = New Point(memorizza(, , , , , , , , , True), memorizza(, , , , , , , , , , True))
            trascinata.BringToFront()
        End If
    End Sub

    Private Sub pt_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If sender IsNot trascinata Then Exit Sub
        trascinata.Location += New Size(e.X - presa.X, e.Y - presa.Y)
    End Sub

    Private Sub pt_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        trascinata = Nothing
    End Sub
End Module

Partial Public Module prep_imm
    Private ReadOnly caso As New Random()
    Private agganciato As Form

    ''' <summary>
    ''' Shuffles the places of the cards pt(indici(i)); each card keeps its picture, so its index
    ''' still tells who it is. A press on a disabled cover reaches the lesson as a press on the card
    ''' under it.
    ''' </summary>
    Sub mescola_carte(ByVal indici As Object)
        Dim n As Integer = CType(indici, Array).Length
        Dim posti(n - 1) As Point
        For i As Integer = 0 To n - 1
            posti(i) = pt(Item(indici, i)).Location
        Next
        For i As Integer = n - 1 To 1 Step -1
            Dim j As Integer = caso.Next(i + 1)
            Dim t As Point = posti(i) : posti(i) = posti(j) : posti(j) = t
        Next
        For i As Integer = 0 To n - 1
            pt(Item(indici, i)).Location = posti(i)
        Next
        If agganciato IsNot MainForm Then
            AddHandler MainForm.MouseDown, AddressOf coperta_MouseDown
            agganciato = MainForm
        End If
    End Sub

    ' A disabled control passes its press to the form: if it is a pt member, the press goes to
    ' the lesson as one on the enabled pt member at the same place. (Mono gives the point in the
    ' disabled control, so the pointer's place is read instead.)
    Private Sub coperta_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim punto As Point = MainForm.PointToClient(Control.MousePosition)
        Dim c As Control = MainForm.GetChildAtPoint(punto, GetChildAtPointSkip.Invisible)
        Dim nome As String = ""
        If c Is Nothing OrElse c.Enabled OrElse indice(c, nome) = 0 OrElse nome <> "im" Then Exit Sub
        For j As Integer = 1 To UBound(pt)
            If pt(j).Visible AndAlso pt(j).Enabled AndAlso pt(j).Location = c.Location Then
                memorizza("im", If(e.Button = MouseButtons.Right, "mousedownright", "mousedown"), j, punto.X - c.Left, punto.Y - c.Top)
                entrata.ritorno()
                Exit Sub
            End If
        Next
    End Sub
End Module
