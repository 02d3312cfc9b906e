''' <summary>
''' The record of the pupil's last action, and what a step does with the controls: unload them,
''' count an error, praise a right answer, arm Continue.
''' </summary>
Public Module flusso
    ' The last event: 1 tag, 2 kind, 3 index, 4 x, 5 y, 6 key code, 7 key char, 8 text.
    Private ev_tag As Object = ""
    Private ev_tipo As Object = ""
    Private ev_indice As Object = 0
    Private ev_x As Object = 0
    Private ev_y As Object = 0
    Private ev_codice As Object = 0
    Private ev_car As Object = ""
    Private ev_testo As Object = ""

    Public ReadOnly ExerciseGenerator As New generatore()

    ''' <summary>
    ''' Arguments 1-8 record an event and replace the last one. A True in 9-16 reads one field of
    ''' the last event: 9 index, 10 x, 11 y, 12 tag, 13 key code, 14 kind, 15 key char, 16 text.
    ''' Reading changes nothing.
    ''' </summary>
    Function memorizza(Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing,
                       Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing,
                       Optional a7 As Object = Nothing, Optional a8 As Object = Nothing, Optional a9 As Object = Nothing,
                       Optional a10 As Object = Nothing, Optional a11 As Object = Nothing, Optional a12 As Object = Nothing,
                       Optional a13 As Object = Nothing, Optional a14 As Object = Nothing, Optional a15 As Object = Nothing,
                       Optional a16 As Object = Nothing, Optional a17 As Object = Nothing, Optional a18 As Object = Nothing,
                       Optional a19 As Object = Nothing) As Object
        If a9 IsNot Nothing AndAlso a9 Then Return ev_indice
        If a10 IsNot Nothing AndAlso a10 Then Return ev_x
        If a11 IsNot Nothing AndAlso a11 Then Return ev_y
        If a12 IsNot Nothing AndAlso a12 Then Return ev_tag
        If a13 IsNot Nothing AndAlso a13 Then Return ev_codice
        If a14 IsNot Nothing AndAlso a14 Then Return ev_tipo
        If a15 IsNot Nothing AndAlso a15 Then Return ev_car
        If a16 IsNot Nothing AndAlso a16 Then Return ev_testo
        If a1 IsNot Nothing OrElse a2 IsNot Nothing OrElse a3 IsNot Nothing OrElse a4 IsNot Nothing OrElse
           a5 IsNot Nothing OrElse a6 IsNot Nothing OrElse a7 IsNot Nothing OrElse a8 IsNot Nothing Then
            ev_tag = If(a1, "") : ev_tipo = If(a2, "") : ev_indice = If(a3, 0) : ev_x = If(a4, 0)
            ev_y = If(a5, 0) : ev_codice = If(a6, 0) : ev_car = If(a7, "") : ev_testo = If(a8, "")
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Unloads the exercise: hides every member of the control arrays, clears the sheet, hides
    ''' OK and the cursor and turns KeyPreview off. The step counters stay as they are.
    ''' </summary>
    Sub scarica_es()
        nascondi_tutti()
        With MainForm
            .p.Image = Nothing
            .p.Visible = False
            .ok.Visible = False
            .ok.Enabled = True
            .curs.Visible = False
            .KeyPreview = False
        End With
    End Sub

    ''' <summary>Unloads the exercise and the instruction.</summary>
    Sub scarica_tutto()
        scarica_es()
        MainForm.porta_cons.Text = ""
    End Sub

    ''' <summary>A right answer.</summary>
    Sub esatto()
        MainForm.porta_cons.Text &= vbCrLf & "Correct! Press 'Continue'."
    End Sub

    ''' <summary>A wrong answer: a beep and one more error; the step stays where it is.</summary>
    Sub errore()
        errori += 1
        Beep()
    End Sub

    ''' <summary>Moves to sub-step n and arms Continue.</summary>
    Sub p_inizio(ByVal n As Integer, Optional ByVal abilita As Boolean = True)
        sotto_es = n
        With MainForm.inizio
            .Text = "Continue"
            .Visible = True
            .Enabled = abilita
            .BringToFront()
            If abilita Then .Focus()
        End With
    End Sub
End Module

''' <summary>The instance behind ExerciseGenerator; its members forward to the module of the same names.</summary>
Public Class generatore
    Function memorizza(Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing,
                       Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing,
                       Optional a7 As Object = Nothing, Optional a8 As Object = Nothing, Optional a9 As Object = Nothing,
                       Optional a10 As Object = Nothing, Optional a11 As Object = Nothing, Optional a12 As Object = Nothing,
                       Optional a13 As Object = Nothing, Optional a14 As Object = Nothing, Optional a15 As Object = Nothing,
                       Optional a16 As Object = Nothing, Optional a17 As Object = Nothing, Optional a18 As Object = Nothing,
                       Optional a19 As Object = Nothing) As Object
        Return flusso.memorizza(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11, a12, a13, a14, a15, a16, a17, a18, a19)
    End Function

    Sub scarica_es()
        flusso.scarica_es()
    End Sub

    Sub scarica_tutto()
        flusso.scarica_tutto()
    End Sub
End Class
