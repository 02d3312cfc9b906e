''' <summary>
''' The instruction ("consegna") in MainForm.porta_cons. An explanation passed with it is shown
''' on the lines after the instruction.
''' </summary>
Public Module prep_cons
    ' The explanation of the last p_cons8/p_cons3, kept under the messages of p_cons3_2.
    Private spiegazione As String = ""

    ''' <summary>
    ''' Starts a new instruction: porta_cons fills the top band of height h (design units) with
    ''' the text at size and the explanation below it (one font for both, so size_spieg, p5,
    ''' mostra and p8 change nothing).
    ''' </summary>
    Sub p_cons8(ByVal testo As Object, Optional ByVal h As Object = 90, Optional ByVal size As Object = 14,
                Optional ByVal size_spieg As Object = 12, Optional ByVal p5 As Object = 9, Optional ByVal mostra As Object = True,
                Optional ByVal spieg As Object = "", Optional ByVal p8 As Object = 3)
        spiegazione = a_capo(spieg)
        With MainForm.porta_cons
            .SetBounds(SX(5), SY(5), SX(670), SY(h - 10))
            .Font = New Font("arial", SF(size), FontStyle.Bold)
        End With
        scrivi(testo, spiegazione)
    End Sub

    ''' <summary>Replaces the instruction with text alone, in porta_cons' present font.</summary>
    Sub p_cons1(ByVal testo As Object)
        scrivi(testo, "")
    End Sub

    ''' <summary>Replaces the instruction and its explanation (n changes nothing), in the present font.</summary>
    Sub p_cons3(ByVal testo As Object, ByVal spieg As Object, ByVal n As Object)
        spiegazione = a_capo(spieg)
        scrivi(testo, spiegazione)
    End Sub

    ''' <summary>A message (e.g. a retry) in a band of height h at size, above the explanation kept.</summary>
    Sub p_cons3_2(ByVal testo As Object, ByVal h As Object, ByVal size As Object)
        With MainForm.porta_cons
            .SetBounds(SX(5), SY(5), SX(670), SY(h - 10))
            .Font = New Font("arial", SF(size), FontStyle.Bold)
        End With
        scrivi(testo, spiegazione)
    End Sub

    ' Writes the instruction and the explanation; the font shrinks (not below 8 points scaled)
    ' until they fit with one more line free for esatto's "Correct!".
    Private Sub scrivi(ByVal testo As Object, ByVal spieg As String)
        Dim t As String = a_capo(testo)
        If spieg <> "" Then t &= vbCrLf & spieg
        With MainForm.porta_cons
            .Text = t
            .Visible = True
            Dim f As Font = .Font
            Dim spazio As New Size(.ClientSize.Width, Integer.MaxValue)
            Do While f.Size - 1 >= SF(8) AndAlso
                TextRenderer.MeasureText(t & vbCrLf & "X", f, spazio, TextFormatFlags.WordBreak).Height > .ClientSize.Height
                f = New Font(f.FontFamily, f.Size - 1, f.Style)
            Loop
            .Font = f
        End With
    End Sub

    ' The text with every line break as vbCrLf (the lessons also break lines with a lone vbCr).
    Private Function a_capo(ByVal testo As Object) As String
        Return CStr(If(testo, "")).Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
    End Function
End Module
