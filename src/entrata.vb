' Sets the shared colour values, the screen scale factors and the text data. It loads the sixteen
' classic colours and some extra custom colour numbers. It then works out width and height ratios
' against an 800 by 600 reference and an aspect factor against 16:9, and finally prepares the
' texts and the objective list.
Partial Module entrata
    Sub inizializza()

        ' QBColor takes a value from 0 to 15 and returns the matching classic palette colour as an
        ' RGB integer.
        nero = QBColor(&H0)               'nero
        blu = QBColor(&H1)               'blu
        verde = QBColor(&H2)              'verde
        ciano = QBColor(&H3)             'celeste
        rosso = QBColor(&H4)             'rosso
        magenta = QBColor(&H5)           'viola chiaro
        giallo_scuro = QBColor(&H6)             'marrone
        grigio_chiaro = QBColor(&H7)     'grigio chiaro
        grigio_scuro = QBColor(&H8)      'grigio scuro
        azzurro = QBColor(&H9)    'azzurro chiaro
        verde_chiaro = QBColor(&HA)    'verde chiaro
        ciano_chiaro = QBColor(&HB)       'celeste chiaro
        rosso_chiaro = QBColor(&HC)      'rosso chiaro
        magenta_chiaro = QBColor(&HD)   'viola chiaro
        giallo_chiaro = QBColor(&HE)    'giallo chiaro
        bianco = QBColor(&HF)             'bianco

        verde1 = 9170472
        verde2 = 12632064
        rosa = 6194681
        rosa1 = 4945884
        azzurro1 = 16448143
        azzurro2 = 14458702
        viola1 = 16711935
        viola = 14239379
        giallo1 = 715224
        arancio = 33023
        ' This replaces the QBColor(0) value assigned to nero above, so nero ends up as
        ' Color.Black.
        nero = Color.Black

        ' Example at 1600 by 900: rs = 2, FontScale = 1.5 and rst = 1.75. The '/' operator returns
        ' a Double, so no integer truncation occurs.
        rs = (GetSystemMetrics(0)) / 800  'SM_CXSCREEN = 0 => get size
        FontScale = (GetSystemMetrics(1)) / 600 'SM_CYSCREEN = 1 => get size
        rst = (rs + FontScale) / 2
        '------------------------------------------------------------
        pigreco = 3.14159265358979
        '------------------------------------------------------------------------
        Dim width As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim height As Integer = Screen.PrimaryScreen.Bounds.Height
        ' RPV equals 1 on a 16:9 screen and grows as the screen gets squarer; for example, 1280 by
        ' 1024 gives 1.778 / 1.25 ≈ 1.42.
        RPV = (16 / 9) / (width / height)
        '------------------------------------------------------------
        prep_testo.prep_testi()
        '------------------------------------------------------------
        definisci_contenuto()
        '------------------------------------------------------------
    End Sub
End Module
