Partial Module entrata
    ' The screen or lesson shown: -7..-1 the unnumbered screens, 0 home, 1..60 the lessons.
    Public n_intervento As Integer
    ' The lesson chosen on the list or the code screen, opened by ObjectiveStep and shown by RecapStep.
    Public n_scelto As Integer
    ' Topic and objective of lessons 1..60.
    Public contenuto(60) As String

    ' nero is first a QBColor value, then Color.Black.
    Public nero As Object
    Public blu, verde, ciano, rosso, magenta, giallo_scuro, grigio_chiaro, grigio_scuro, azzurro,
        verde_chiaro, ciano_chiaro, rosso_chiaro, magenta_chiaro, giallo_chiaro, bianco As Integer
    Public verde1, verde2, rosa, rosa1, azzurro1, azzurro2, viola1, viola, giallo1, arancio As Integer

    ' Scale factors against the 800 by 600 layout: x and widths by rs, y, heights and fonts by FontScale.
    Public rs As Double
    Public FontScale As Single
    Public rst As Double
    Public RPV As Double
    Public pigreco As Double

    ' eserc(n): steps of exercise n; ult_eserc: last exercise; esercx: exercise; ActiveStep: step;
    ' sotto_es: sub-step (1 set-up, 2 answering, 3 done, waiting for Continue).
    Public eserc(20) As Integer
    Public ult_eserc As Integer
    Public esercx As Integer
    Public ActiveStep As Integer
    Public sotto_es As Integer
    Public sotto_sotto_es As Integer
    Public NumberOfItems As Integer
    Public LoopIndex As Integer
    ' Errors made in the lesson being done.
    Public errori As Integer

    ' The two end points of the segment clicked on the sheet, in pixels of MainForm.p.
    Public CLICCX(10) As Single
    Public CLICCY(10) As Single
    ' The value shown on the abacus.
    Public num As Object
End Module
