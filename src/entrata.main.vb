' Sub Main, and GetSystemMetrics: a stand-in for the Windows API of that name (Mono has none).
Partial Module entrata
    ''' <summary>
    ''' Start of the program: the main form loads the controls and opens the first screen.
    ''' </summary>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(MainForm)
    End Sub

    ''' <summary>
    ''' Stand-in for the Windows API of the same name, which Mono does not have: 0 (SM_CXSCREEN)
    ''' gives the width of the primary screen in pixels, 1 (SM_CYSCREEN) its height.
    ''' </summary>
    Function GetSystemMetrics(ByVal nIndex As Integer) As Integer
        If nIndex = 0 Then Return Screen.PrimaryScreen.Bounds.Width
        If nIndex = 1 Then Return Screen.PrimaryScreen.Bounds.Height
        Return 0
    End Function
End Module
