Partial Module entrata
    ''' <summary>
    ''' Opens the screen selected by n_intervento. inizializza runs first on every call, so colours,
    ''' scale factors and texts are rebuilt each time a screen opens, and they follow the resolution
    ''' at that moment.
    ''' </summary>
    Sub comincia()
        ' The call sits before the Select, so every call rebuilds the shared state whatever
        ' n_intervento holds, including codes that match no Case below; only the choice of which
        ' prep_int runs depends on the code.
        inizializza()
        '----------------------------------
        Select Case n_intervento
            ' Negative codes select the unnumbered screens. partenza starts at -1, so IntroStep is
            ' the first one opened.
            Case -7
                ' Visual Basic runs only the first matching Case and never falls through to the
                ' next one, so each listed code calls exactly one prep_int, with no arguments, and
                ' then comincia returns.
                int_schede.prep_int()
            Case -6
                int_istr.prep_int()
            Case -5
                int_codice.prep_int()
            ' The negative codes are not contiguous: -4 has no Case, and neither has any value
            ' below -7, so such a code runs inizializza and then leaves the Select without opening
            ' a screen or raising an error.
            Case -3
                RecapStep.prep_int()
            Case -2
                ObjectiveStep.prep_int()
            Case -1
                IntroStep.prep_int()
            ' Codes 0 to 60 are consecutive. definisci_contenuto fills texts only for 1 to 60, so
            ' code 0 and the negative codes have no text.
            Case 0
                ' From here the code maps straight to a module named Lesson plus the code padded
                ' to two digits. For example, 7 opens Lesson07 and 42 opens Lesson42. No branch
                ' computes the target from the number, so a new lesson code needs its own Case
                ' line.
                Lesson00.prep_int()
            Case 1
                Lesson01.prep_int()
            Case 2
                Lesson02.prep_int()
            Case 3
                Lesson03.prep_int()
            Case 4
                Lesson04.prep_int()
            Case 5
                Lesson05.prep_int()
            Case 6
                Lesson06.prep_int()
            Case 7
                Lesson07.prep_int()
            Case 8
                Lesson08.prep_int()
            Case 9
                Lesson09.prep_int()
            Case 10
                Lesson10.prep_int()
            Case 11
                Lesson11.prep_int()
            Case 12
                Lesson12.prep_int()
            Case 13
                Lesson13.prep_int()
            Case 14
                Lesson14.prep_int()
            Case 15
                Lesson15.prep_int()
            Case 16
                Lesson16.prep_int()
            Case 17
                Lesson17.prep_int()
            Case 18
                Lesson18.prep_int()
            Case 19
                Lesson19.prep_int()
            Case 20
                Lesson20.prep_int()
            Case 21
                Lesson21.prep_int()
            Case 22
                Lesson22.prep_int()
            Case 23
                Lesson23.prep_int()
            Case 24
                Lesson24.prep_int()
            Case 25
                Lesson25.prep_int()
            Case 26
                Lesson26.prep_int()
            Case 27
                Lesson27.prep_int()
            Case 28
                Lesson28.prep_int()
            Case 29
                Lesson29.prep_int()
            Case 30
                Lesson30.prep_int()
            Case 31
                Lesson31.prep_int()
            Case 32
                Lesson32.prep_int()
            Case 33
                Lesson33.prep_int()
            Case 34
                Lesson34.prep_int()
            Case 35
                Lesson35.prep_int()
            Case 36
                Lesson36.prep_int()
            Case 37
                Lesson37.prep_int()
            Case 38
                Lesson38.prep_int()
            Case 39
                Lesson39.prep_int()
            Case 40
                Lesson40.prep_int()
            Case 41
                Lesson41.prep_int()
            Case 42
                Lesson42.prep_int()
            Case 43
                Lesson43.prep_int()
            Case 44
                Lesson44.prep_int()
            Case 45
                Lesson45.prep_int()
            Case 46
                Lesson46.prep_int()
            Case 47
                Lesson47.prep_int()
            Case 48
                Lesson48.prep_int()
            Case 49
                Lesson49.prep_int()
            Case 50
                Lesson50.prep_int()
            Case 51
                Lesson51.prep_int()
            Case 52
                Lesson52.prep_int()
            Case 53
                Lesson53.prep_int()
            Case 54
                Lesson54.prep_int()
            Case 55
                Lesson55.prep_int()
            Case 56
                Lesson56.prep_int()
            Case 57
                Lesson57.prep_int()
            Case 58
                Lesson58.prep_int()
            Case 59
                Lesson59.prep_int()
            Case 60
                ' 60 is the highest code handled. For 61 or above, control reaches End Select with
                ' nothing opened, just as it does for -4, so callers must keep n_intervento within
                ' the listed codes.
                Lesson60.prep_int()
        End Select
    End Sub
End Module
