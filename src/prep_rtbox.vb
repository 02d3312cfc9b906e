''' <summary>The problem text, in one read-only box.</summary>
Public Module prep_rtbox
    Public rtb() As RichTextBox

    ''' <summary>
    ''' Shows the problem inizio_tag (the text between the lines inizio_tag and fine_tag) in a
    ''' read-only box of h by w at (x, y), design units, on sfondo. A text that is not a problem
    ''' tag is shown as it is.
    ''' </summary>
    Sub p_rtb(Optional ByVal h As Object = 120, Optional ByVal w As Object = 560, Optional ByVal x As Object = 0,
              Optional ByVal y As Object = 90, Optional ByVal sfondo As Object = Nothing, Optional ByVal inizio_tag As Object = "",
              Optional ByVal fine_tag As Object = "")
        If rtb Is Nothing Then rtb = nuovi(Of RichTextBox)(1, "rtb")
        Dim t As String = CStr(inizio_tag)
        ' The problem texts are in problemi.txt beside the program: the lines between the line
        ' inizio_tag and the line fine_tag. Without the file or the tag, a placeholder.
        If t.StartsWith("probl_") Then
            Dim f As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "problemi.txt")
            Dim r As String() = If(IO.File.Exists(f), IO.File.ReadAllLines(f), New String() {})
            Dim a As Integer = Array.IndexOf(r, t)
            Dim b As Integer = If(a < 0, -1, Array.IndexOf(r, CStr(fine_tag), a + 1))
            t = If(b > a, String.Join(vbCrLf, r, a + 1, b - a - 1), "(The text of problem " & t.Substring(6) & " is missing.)")
        End If
        membro(rtb(1), x, y, w, h, t, New Font("arial", SF(12), FontStyle.Bold), Color.Black, If(sfondo, Color.White))
    End Sub

    ''' <summary>The same as p_rtb.</summary>
    Sub p_rtb2(Optional ByVal h As Object = 120, Optional ByVal w As Object = 560, Optional ByVal x As Object = 0,
               Optional ByVal y As Object = 90, Optional ByVal sfondo As Object = Nothing, Optional ByVal inizio_tag As Object = "",
               Optional ByVal fine_tag As Object = "")
        p_rtb(h, w, x, y, sfondo, inizio_tag, fine_tag)
    End Sub
End Module
