''' <summary>
''' The grid operations and the abacus (issue 6), the drawing checkers (issue 7) and the
''' polygons and pictures (issue 8), each in a real lesson step opened with vai_a.
''' </summary>
Public Class DisegnoTests
    ''' <summary>Lesson 57, exercise 1: 82.5 : 3 (step 4) and 27.5 x 2 (step 6) typed on the grid.</summary>
    <Fact>
    Sub Lesson57_DivisionAndMultiplicationWithPoint_TypedToTheEnd_WrongDigitRefused()
        apri(57)
        vai_a(1, 4)
        Dim e As Integer = entrata.errori
        scrivi("3")
        Assert.Equal(e + 1, entrata.errori)
        Assert.Equal("", cella(11, 8, 2).Text)
        scrivi("222715.50")
        Assert.Equal(3, entrata.sotto_es)
        Assert.Equal("27.5", cella(11, 8, 2).Text & cella(11, 9, 2).Text & cella(11, 10, 2).Text)
        vai_a(1, 6)
        scrivi("055.")
        Assert.Equal(3, entrata.sotto_es)
        Assert.Equal("55.0", cella(6, 2, 4).Text & cella(6, 3, 4).Text & cella(6, 4, 4).Text)
        continua()
        Assert.Equal(7, entrata.ActiveStep)
    End Sub

    ''' <summary>Lesson 14, exercise 2, step 1: one bead on the thousands rod (pt(4)).</summary>
    <Fact>
    Sub Lesson14_Abacus_ThousandAccepted_TwoThousandRefused()
        apri(14)
        vai_a(2, 1)
        Dim e As Integer = entrata.errori
        premi(carica_pt.pt(4))
        premi(carica_pt.pt(4))
        scrivi(vbCr)
        Assert.Equal(e + 1, entrata.errori)
        Assert.Equal(2, entrata.sotto_es)
        form().membro_MouseDown(carica_pt.pt(4), New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
        scrivi(vbCr)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
    End Sub

    ''' <summary>Lesson 1, exercise 1, step 1: colour 12 tenths over the circles at (140, 100) and (420, 100).</summary>
    <Fact>
    Sub Lesson1_Tenths_TargetAccepted_WrongTotalRefused()
        apri(1)
        Dim e As Integer = entrata.errori
        For s As Integer = 0 To 9
            decimo(140, 100, s)
        Next
        decimo(420, 100, 0)
        scrivi(vbCr)
        Assert.Equal(e + 1, entrata.errori)
        decimo(420, 100, 1)
        scrivi(vbCr)
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
    End Sub

    ''' <summary>Lesson 20, exercise 9, step 1: the 3 by 2 rectangle enlarged to 12 squares.</summary>
    <Fact>
    Sub Lesson20_Rectangle_ArrowsToAskedArea_Accepted()
        apri(20)
        vai_a(9, 1)
        Dim e As Integer = entrata.errori
        tasto(Keys.Right)
        scrivi(vbCr)
        Assert.Equal(e + 1, entrata.errori)
        tasto(Keys.Down)
        Assert.Equal(12, carica_l3_t.l3_t.Count(Function(c) c IsNot Nothing AndAlso c.Visible))
        scrivi(vbCr)
        Assert.Equal(3, entrata.sotto_es)
    End Sub

    ''' <summary>Lesson 51, exercise 4, step 1: a third of the 480-unit segment; Space erases a wrong one.</summary>
    <Fact>
    Sub Lesson51_Segment_AskedLengthAccepted_WrongRefused()
        apri(51)
        vai_a(4, 1)
        Dim e As Integer = entrata.errori
        clic_foglio(100, 200)
        clic_foglio(100 + CInt(100 * entrata.rs), 200)
        premi_ok()
        Assert.Equal(e + 1, entrata.errori)
        scrivi(" ")
        clic_foglio(100, 200)
        clic_foglio(100 + CInt(160 * entrata.rs), 200)
        premi_ok()
        Assert.Equal(3, entrata.sotto_es)
        continua()
        Assert.Equal(2, entrata.ActiveStep)
    End Sub

    ''' <summary>Lesson 40: 5 squares up (exercise 1, step 1), then 180 degrees in 30-degree turns (exercise 3, step 1).</summary>
    <Fact>
    Sub Lesson40_TranslationAndRotation_TargetAccepted_ShortRefused()
        apri(40)
        vai_a(1, 1)
        Dim e As Integer = entrata.errori
        For i As Integer = 1 To 4
            tasto(Keys.Up)
        Next
        scrivi(vbCr)
        Assert.Equal(e + 1, entrata.errori)
        tasto(Keys.Up)
        scrivi(vbCr)
        Assert.Equal(3, entrata.sotto_es)
        vai_a(3, 1)
        For i As Integer = 1 To 5
            tasto(Keys.Right)
        Next
        scrivi(vbCr)
        Assert.Equal(e + 2, entrata.errori)
        tasto(Keys.Right)
        scrivi(vbCr)
        Assert.Equal(3, entrata.sotto_es)
    End Sub

    ''' <summary>Lesson 9, exercise 1: the equilateral triangles pt(7) and pt(14) dragged into the set.</summary>
    <Fact>
    Sub Lesson9_PicturesDraggedIntoTheSet_CheckedOnEnter()
        apri(9)
        vai_a(1, 1)
        Dim e As Integer = entrata.errori
        nell_insieme(carica_pt.pt(7))
        scrivi(vbCr)
        Assert.Equal(e + 1, entrata.errori)
        nell_insieme(carica_pt.pt(14))
        scrivi(vbCr)
        Assert.Equal(3, entrata.sotto_es)
    End Sub

    ''' <summary>Lesson 35, exercise 1: Shuffle deals the ten cards to the same ten places, each with its picture.</summary>
    <Fact>
    Sub Lesson35_Shuffle_KeepsEveryCard()
        apri(35)
        Dim carte = Enumerable.Range(1, 10).Select(Function(i) carica_pt.pt(i)).ToArray()
        Dim posti = carte.Select(Function(c) c.Location.ToString()).OrderBy(Function(s) s).ToArray()
        Dim figure = carte.Select(Function(c) c.Image).ToArray()
        premi(carica_ct.ct(1))
        Assert.Equal(posti, carte.Select(Function(c) c.Location.ToString()).OrderBy(Function(s) s).ToArray())
        Assert.Equal(figure, carte.Select(Function(c) c.Image).ToArray())
        Assert.True(carte.All(Function(c) c.Visible))
    End Sub

    ' Cell (col, row) of the grid of nCols columns drawn in this step.
    Private Function cella(ByVal nCols As Integer, ByVal col As Integer, ByVal row As Integer) As Label
        Return carica_op_t.OperationBoxes((row - 1) * nCols + col)
    End Function

    ' A click in the middle of tenth s (from 12 o'clock clockwise) of the circle of radius 50 at (cx, cy).
    Private Sub decimo(ByVal cx As Integer, ByVal cy As Integer, ByVal s As Integer)
        Dim a As Double = (s + 0.5) * Math.PI / 5, r As Double = 25 * entrata.FontScale
        clic_foglio(CInt(cx * entrata.rs + r * Math.Sin(a)), CInt(cy * entrata.FontScale - r * Math.Cos(a)))
    End Sub

    ' Drags the picture by its own handlers (press, move, release) until its centre is the set's centre.
    Private Sub nell_insieme(ByVal c As PictureBox)
        Dim ins As Rectangle = carica_elliss_t.elliss_t(1).Bounds
        Dim dx As Integer = ins.X + ins.Width \ 2 - (c.Left + c.Width \ 2)
        Dim dy As Integer = ins.Y + ins.Height \ 2 - (c.Top + c.Height \ 2)
        premi(c)
        Dim f = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(Control).GetMethod("OnMouseMove", f).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 0, 1 + dx, 1 + dy, 0)})
        GetType(Control).GetMethod("OnMouseUp", f).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 1 + dx, 1 + dy, 0)})
    End Sub

    Private Sub vai_a(ByVal es As Integer, ByVal passo As Integer)
        entrata.esercx = es
        entrata.ActiveStep = passo
        entrata.sotto_es = 1
        flusso.memorizza("inizio")
        entrata.ritorno()
    End Sub
End Class
