Partial Public Module attiva
    ' The abacus being set: the value shown, in units of its last rod, its rods and the first of
    ' them in pt.
    Private ab_valore As Long
    Private ab_aste, ab_dec, ab_primo As Integer

    ''' <summary>
    ''' The pupil sets the abacus drawn empty by p_abaco: a click on a rod adds a bead (at most 9),
    ''' a right click takes one away. Enter, OK or Continue (where Enter lands while it has the
    ''' focus) compares the value shown with the target, which the set-up call (sotto_es 1) keeps
    ''' in num: equal gives esatto and Continue, else an error.
    ''' </summary>
    Sub att_abaco_mod_ok2(ByVal obiettivo As Object, ByVal n_aste As Integer, ByVal n_dec As Integer,
                          Optional ByVal x As Boolean = True)
        If sotto_es = 1 Then
            num = obiettivo
            ab_aste = n_aste
            ab_dec = n_dec
            ab_valore = 0
            ab_primo = ultimo_primo(pt)
            sotto_es = 2
            MainForm.KeyPreview = True
            Exit Sub
        End If
        Dim nome As Object = memorizza(, , , , , , , , , , , True)
        Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 3 Then
            If nome = "inizio" Then fine()
        ElseIf nome = "im" Then
            Dim posto As Integer = ab_primo + ab_aste - 1 - memorizza(, , , , , , , , True)
            If posto < 0 OrElse posto >= ab_aste Then Exit Sub
            Dim p As Long = CLng(10 ^ posto)
            Dim cifra As Long = (ab_valore \ p) Mod 10
            If tipo = "mousedown" AndAlso cifra < 9 Then ab_valore += p
            If tipo = "mousedownright" AndAlso cifra > 0 Then ab_valore -= p
            abaco_rappr_num(pt, ab_aste, ab_dec, ab_valore / 10 ^ ab_dec)
        ElseIf nome = "ok" OrElse nome = "inizio" OrElse (tipo = "keypress" AndAlso memorizza(, , , , , , , , , , , , , , True) = vbCr) Then
            If ab_valore = CLng(Math.Round(CDbl(num) * 10 ^ ab_dec)) Then
                esatto()
                p_inizio(3, True)
            Else
                errore()
            End If
        End If
    End Sub
End Module
