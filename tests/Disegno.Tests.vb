''' <summary>
''' The grid operations and the abacus, the drawing checkers and the polygons and pictures, each
''' in a real lesson step opened with vai_a. The tenths (lesson 1), the pictures moved into the set
''' (9) and the segment (51) are in the lesson tests.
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

    ''' <summary>Lesson 40, exercise 3, step 1: 180 degrees in 30-degree turns; 150 is refused.</summary>
    <Fact>
    Sub Lesson40_Rotation_TargetAccepted_ShortRefused()
        apri(40)
        vai_a(3, 1)
        Dim e As Integer = entrata.errori
        For i As Integer = 1 To 5
            tasto(Keys.Right)
        Next
        scrivi(vbCr)
        Assert.Equal(e + 1, entrata.errori)
        tasto(Keys.Right)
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

End Class
