' Dispatches a return by reading the shared n_intervento and calling ritorno_int on the module
' that matches it. Negative values select the non-lesson steps (int_schede, int_istr, int_codice,
' RecapStep, ObjectiveStep, IntroStep). 0 selects Lesson00, and 1 to 60 select Lesson01 to
' Lesson60. partenza sets the value to -1, so calling ritorno before anything else changes it
' reaches IntroStep.
Partial Module entrata
    ''' <summary>
    ''' Each case makes exactly one call and then leaves the Select. Because every case value is a
    ''' distinct constant, the order of the Case lines does not change the result.
    ''' </summary>
    Sub ritorno()
        ' There is no Case Else and no case for -4. So -4, any value below -7 and any value above
        ' 60 match nothing, and the Sub returns without calling anything. For example,
        ' n_intervento = 61 does nothing, while 60 calls Lesson60.ritorno_int.
        Select Case n_intervento
            Case -7
                int_schede.ritorno_int()
            Case -6
                int_istr.ritorno_int()
            Case -5
                int_codice.ritorno_int()
            Case -3
                RecapStep.ritorno_int()
            Case -2
                ObjectiveStep.ritorno_int()
            Case -1
                IntroStep.ritorno_int()
            ' 0 is a lesson slot of its own and is separate from the -1 introduction step that
            ' partenza sets.
            Case 0
                Lesson00.ritorno_int()
            ' From here up, the case value equals the two-digit number in the module name; for
            ' example, 7 goes to Lesson07 and 42 to Lesson42. Adding a lesson therefore means
            ' adding one Case with the next number and its matching module.
            Case 1
                Lesson01.ritorno_int()
            Case 2
                Lesson02.ritorno_int()
            Case 3
                Lesson03.ritorno_int()
            Case 4
                Lesson04.ritorno_int()
            Case 5
                Lesson05.ritorno_int()
            Case 6
                Lesson06.ritorno_int()
            Case 7
                Lesson07.ritorno_int()
            Case 8
                Lesson08.ritorno_int()
            Case 9
                Lesson09.ritorno_int()
            Case 10
                Lesson10.ritorno_int()
            Case 11
                Lesson11.ritorno_int()
            Case 12
                Lesson12.ritorno_int()
            Case 13
                Lesson13.ritorno_int()
            Case 14
                Lesson14.ritorno_int()
            Case 15
                Lesson15.ritorno_int()
            Case 16
                Lesson16.ritorno_int()
            Case 17
                Lesson17.ritorno_int()
            Case 18
                Lesson18.ritorno_int()
            Case 19
                Lesson19.ritorno_int()
            Case 20
                Lesson20.ritorno_int()
            Case 21
                Lesson21.ritorno_int()
            Case 22
                Lesson22.ritorno_int()
            Case 23
                Lesson23.ritorno_int()
            Case 24
                Lesson24.ritorno_int()
            Case 25
                Lesson25.ritorno_int()
            Case 26
                Lesson26.ritorno_int()
            Case 27
                Lesson27.ritorno_int()
            Case 28
                Lesson28.ritorno_int()
            Case 29
                Lesson29.ritorno_int()
            Case 30
                Lesson30.ritorno_int()
            Case 31
                Lesson31.ritorno_int()
            Case 32
                Lesson32.ritorno_int()
            Case 33
                Lesson33.ritorno_int()
            Case 34
                Lesson34.ritorno_int()
            Case 35
                Lesson35.ritorno_int()
            Case 36
                Lesson36.ritorno_int()
            Case 37
                Lesson37.ritorno_int()
            Case 38
                Lesson38.ritorno_int()
            Case 39
                Lesson39.ritorno_int()
            Case 40
                Lesson40.ritorno_int()
            Case 41
                Lesson41.ritorno_int()
            Case 42
                Lesson42.ritorno_int()
            Case 43
                Lesson43.ritorno_int()
            Case 44
                Lesson44.ritorno_int()
            Case 45
                Lesson45.ritorno_int()
            Case 46
                Lesson46.ritorno_int()
            Case 47
                Lesson47.ritorno_int()
            Case 48
                Lesson48.ritorno_int()
            Case 49
                Lesson49.ritorno_int()
            Case 50
                Lesson50.ritorno_int()
            Case 51
                Lesson51.ritorno_int()
            Case 52
                Lesson52.ritorno_int()
            Case 53
                Lesson53.ritorno_int()
            Case 54
                Lesson54.ritorno_int()
            Case 55
                Lesson55.ritorno_int()
            Case 56
                Lesson56.ritorno_int()
            Case 57
                Lesson57.ritorno_int()
            Case 58
                Lesson58.ritorno_int()
            Case 59
                Lesson59.ritorno_int()
            Case 60
                Lesson60.ritorno_int()
        End Select
    End Sub
End Module
