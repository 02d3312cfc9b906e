''' <summary>The instructions (code -6): how the keys and buttons are used.</summary>
Module int_istr
    ''' <summary>
    ''' Builds the instructions screen: a title and one white text box with the help text, with no
    ''' input to wait for.
    ''' </summary>
    Public Sub prep_int()
        apri_schermata("How to use the program", False, True)
        ' The help text has blank lines between its paragraphs and one key or button per line.
        p_rtb(400, 640, 20, 110, Color.White, "Each lesson is made of exercises, and each exercise of steps. Read the instruction at the top of the screen and answer as it says." & vbCrLf & vbCrLf &
              "'Continue' (or 'Enter' while it is lit) starts a step and goes on once the answer is right." & vbCrLf &
              "'OK' sends an answer given by drawing, clicking or with the abacus." & vbCrLf &
              "'Return' leaves the lesson and brings you back to the home screen." & vbCrLf &
              "'Enter' confirms a typed answer and moves to the next box." & vbCrLf &
              "The Spacebar erases a drawing to start it again." & vbCrLf & vbCrLf &
              "A wrong key or answer is counted as an error and the step waits until it is right.")
    End Sub

    ''' <summary>
    ''' Left empty, so the recorded event is never read here and no action on this screen gets an
    ''' answer.
    ''' </summary>
    Public Sub ritorno_int()
    End Sub
End Module
