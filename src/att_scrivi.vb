''' <summary>
''' The checkers of typed answers. The pupil types, key by key, into boxes that the lesson has laid
''' out: a right character is written into the box, a wrong one is refused and counted, Enter
''' confirms a finished box and moves to the next. Also the clicks on the t4_t grid cells.
''' </summary>
Partial Public Module attiva_scrivi
    Private caselle As New List(Of TextBox)   ' the boxes to fill (or the cells to click), in order
    Private attese As New List(Of String())   ' the accepted texts of each box
    Private davanti As New List(Of String)    ' the text kept before the typed part
    Private dietro As New List(Of String)     ' the text after it (the end of a sentence)
    Private fatte As New List(Of TextBox)     ' the cells already clicked
    Private corrente As Integer, scritto As String = ""
    Private senza_maiuscole, con_spazi, colora, cliccare As Boolean

    ''' <summary>
    ''' Arms the typing check (sotto_es = 2) on the boxes given, each with its accepted texts. With
    ''' punti (the number of dots of the gap) the typed text goes into the gap and code (the end
    ''' of the sentence) follows it; without, it is appended to the box's text.
    ''' </summary>
    Friend Sub arma(ByVal boxes As List(Of TextBox), ByVal risposte As List(Of String()), ByVal code As Object, ByVal punti As Object,
                    ByVal maiuscole As Boolean, ByVal spazi As Boolean, ByVal segna As Boolean)
        caselle = boxes : attese = risposte : davanti.Clear() : dietro.Clear()
        For k As Integer = 0 To boxes.Count - 1
            Dim testo As String = boxes(k).Text, coda As String = ""
            Dim pre As String = testo
            If punti IsNot Nothing Then
                coda = CStr(Item(code, k))
                Dim n As Integer = CInt(Item(punti, k))
                Dim i As Integer = InStr(testo, StrDup(n, "."c))
                pre = If(i > 0, Left(testo, i - 1), Left(testo, Math.Max(0, Len(testo) - Len(coda) - n)))
            End If
            davanti.Add(pre) : dietro.Add(coda)
        Next
        senza_maiuscole = maiuscole : con_spazi = spazi : colora = segna : cliccare = False
        corrente = 0 : scritto = ""
        sotto_es = 2
        MainForm.inizio.Enabled = False
        mostra()
    End Sub

    ' The box being typed gets the focus, the caret after the typed part.
    Private Sub mostra()
        If corrente >= caselle.Count Then Exit Sub
        With caselle(corrente)
            .Focus()
            .SelectionStart = Len(davanti(corrente) & scritto)
            .SelectionLength = 0
        End With
    End Sub

    ' The text compared: without spaces in the "spazio" checker.
    Private Function pulito(ByVal s As String) As String
        Return If(con_spazi, Replace(s, " ", ""), s)
    End Function

    ' True when t is the start of an accepted text of the current box (or all of it, with intero).
    Private Function accettato(ByVal t As String, ByVal intero As Boolean) As Boolean
        Dim modo As StringComparison = If(senza_maiuscole, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        For Each a As String In attese(corrente)
            If If(intero, String.Equals(pulito(a), pulito(t), modo), pulito(a).StartsWith(pulito(t), modo)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' A later call of any checker here: reads the event. Typing: keypress only (keydown ignored).
    ''' Clicks: a mousedown on t4_t. After the task, Continue ("inizio") calls fine().
    ''' </summary>
    Friend Sub passo()
        Dim tag As Object = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If tag = "inizio" Then fine()
            Exit Sub
        End If
        If sotto_es <> 2 Then Exit Sub
        Dim tipo As Object = memorizza(, , , , , , , , , , , , , True)
        If cliccare Then
            If tag = "t4_t" AndAlso tipo = "mousedown" Then clic(t4_t(CInt(memorizza(, , , , , , , , True))))
            Exit Sub
        End If
        If tag <> "tasto" OrElse tipo <> "keypress" OrElse corrente >= caselle.Count Then Exit Sub
        Dim c As String = CStr(memorizza(, , , , , , , , , , , , , , True))
        If c = vbCr Then
            If Not accettato(scritto, True) Then
                errore()
            Else
                If colora Then caselle(corrente).BackColor = Color.LightGreen
                corrente += 1 : scritto = ""
                If corrente = caselle.Count Then
                    esatto()
                    p_inizio(3, True)
                    Exit Sub
                End If
            End If
        ElseIf c <> "" AndAlso AscW(c) >= 32 Then
            ' Backspace and the other control keys do nothing: a wrong key never gets in.
            If accettato(scritto & c, False) Then
                scritto &= c
                caselle(corrente).Text = davanti(corrente) & scritto & dietro(corrente)
            Else
                errore()
            End If
        End If
        mostra()
    End Sub

    ' A click on a t4_t cell: a right one turns green, a wrong one is an error.
    Private Sub clic(ByVal cella As TextBox)
        If fatte.Contains(cella) Then Exit Sub
        If Not caselle.Contains(cella) Then
            errore()
            Exit Sub
        End If
        cella.BackColor = Color.LightGreen
        fatte.Add(cella)
        If fatte.Count = caselle.Count Then
            esatto()
            p_inizio(3, True)
        End If
    End Sub

    ' Boxes schiera(posizioni(k)) with answers risposte(k), in that order (only as many as the answers).
    Private Sub tabella(ByVal risposte As Object, ByVal posizioni As Object, ByVal schiera As Object, ByVal code As Object,
                        ByVal punti As Object, ByVal maiuscole As Boolean, ByVal segna As Boolean)
        Dim boxes As New List(Of TextBox), alt As New List(Of String())
        For k As Integer = 0 To UBound(risposte)
            boxes.Add(schiera(CInt(posizioni(k))))
            alt.Add({CStr(risposte(k))})
        Next
        arma(boxes, alt, code, punti, maiuscole, False, segna)
    End Sub

    ' One white box (AnswerBoxes(n)) and the list of texts it accepts.
    Private Sub operazione(ByVal lista As Object, ByVal n As Object, ByVal spazi As Boolean)
        Dim alt As New List(Of String)
        For Each s In lista
            alt.Add(CStr(s))
        Next
        arma(New List(Of TextBox) From {AnswerBoxes(CInt(n))}, New List(Of String()) From {alt.ToArray()}, Nothing, Nothing, False, spazi, False)
    End Sub

    ''' <summary>Box posizioni(k) of schiera gets answer risposte(k) typed after its text; a confirmed box turns green.</summary>
    Sub att_scrivi_tab_t_3(Optional ByVal risposte As Object = Nothing, Optional ByVal posizioni As Object = Nothing,
                           Optional ByVal schiera As Object = Nothing, Optional ByVal si As Object = Nothing)
        If sotto_es = 1 Then tabella(risposte, posizioni, schiera, Nothing, Nothing, False, True) Else passo()
    End Sub

    ''' <summary>As att_scrivi_tab_t_3, but the boxes keep their colour (grids, fraction terms).</summary>
    Sub att_scrivi_tab_t_3b(Optional ByVal risposte As Object = Nothing, Optional ByVal posizioni As Object = Nothing,
                            Optional ByVal schiera As Object = Nothing, Optional ByVal si As Object = Nothing)
        If sotto_es = 1 Then tabella(risposte, posizioni, schiera, Nothing, Nothing, False, False) Else passo()
    End Sub

    ''' <summary>As att_scrivi_tab_t_3, with upper and lower case taken as the same.</summary>
    Sub att_scrivi_tab_ucase_t_3(Optional ByVal risposte As Object = Nothing, Optional ByVal posizioni As Object = Nothing,
                                 Optional ByVal schiera As Object = Nothing, Optional ByVal si As Object = Nothing)
        If sotto_es = 1 Then tabella(risposte, posizioni, schiera, Nothing, Nothing, True, True) Else passo()
    End Sub

    ''' <summary>Answer risposte(k) fills the gap of punti(k) dots in card posizioni(k) of schiera; code(k) follows it.</summary>
    Sub att_scrivi_tab_mezzo_t_6(Optional ByVal risposte As Object = Nothing, Optional ByVal posizioni As Object = Nothing,
                                 Optional ByVal schiera As Object = Nothing, Optional ByVal code As Object = Nothing,
                                 Optional ByVal punti As Object = Nothing, Optional ByVal si As Object = Nothing)
        If sotto_es = 1 Then tabella(risposte, posizioni, schiera, code, punti, False, True) Else passo()
    End Sub

    ''' <summary>The answer fills the gap of punti dots in Cards(n); coda ends the sentence.</summary>
    Sub att_scrivi_etich_mezzo_t_5(Optional ByVal risposta As Object = Nothing, Optional ByVal n As Object = Nothing,
                                   Optional ByVal coda As Object = Nothing, Optional ByVal punti As Object = Nothing,
                                   Optional ByVal si As Object = Nothing)
        If sotto_es = 1 Then vecchie.att_scrivi_etich_mezzo_t(risposta, Cards(CInt(n)), coda, punti) Else passo()
    End Sub

    ''' <summary>The operation typed in AnswerBoxes(n) must be one of the texts in lista.</summary>
    Sub att_scrivi_etich_mult_t2_3(Optional ByVal lista As Object = Nothing, Optional ByVal n As Object = Nothing,
                                   Optional ByVal si As Object = Nothing)
        If sotto_es = 1 Then operazione(lista, n, False) Else passo()
    End Sub

    ''' <summary>As att_scrivi_etich_mult_t2_3.</summary>
    Sub att_scrivi_etich_mult_t2_2(Optional ByVal lista As Object = Nothing, Optional ByVal n As Object = Nothing)
        If sotto_es = 1 Then operazione(lista, n, False) Else passo()
    End Sub

    ''' <summary>As att_scrivi_etich_mult_t2_3, but spaces may be typed anywhere and do not count.</summary>
    Sub att_scrivi_etich_mult_spazio_t2_3(Optional ByVal lista As Object = Nothing, Optional ByVal n As Object = Nothing,
                                          Optional ByVal si As Object = Nothing)
        If sotto_es = 1 Then operazione(lista, n, True) Else passo()
    End Sub

    ''' <summary>The pupil clicks the t4_t cells listed in giuste; each right one turns green.</summary>
    Sub att_risposte_t4(Optional ByVal giuste As Object = Nothing, Optional ByVal si As Object = Nothing)
        If sotto_es <> 1 Then
            passo()
            Exit Sub
        End If
        caselle = New List(Of TextBox)
        For Each i In giuste
            caselle.Add(t4_t(CInt(i)))
        Next
        fatte.Clear()
        cliccare = True
        sotto_es = 2
        MainForm.inizio.Enabled = False
    End Sub
End Module

''' <summary>The older checkers still called by some lessons.</summary>
Public Module vecchie
    ''' <summary>The answer fills the gap of punti dots in the card (a text box); coda ends the sentence.</summary>
    Sub att_scrivi_etich_mezzo_t(Optional ByVal risposta As Object = Nothing, Optional ByVal card As Object = Nothing,
                                 Optional ByVal coda As Object = Nothing, Optional ByVal punti As Object = Nothing,
                                 Optional ByVal si As Object = False)
        If sotto_es <> 1 Then
            attiva_scrivi.passo()
            Exit Sub
        End If
        attiva_scrivi.arma(New List(Of TextBox) From {card}, New List(Of String()) From {New String() {CStr(risposta)}},
                           coda, punti, False, False, False)
    End Sub
End Module
