''' <summary>
''' The squared paper of the column operations: its cells are OperationBoxes, its rule lines
''' LineBoxes. The checkers att_operaz* (module attiva) fill it in.
''' </summary>
Public Module prep_operaz
    ''' <summary>
    ''' Draws nCols by nRows square cells from (x0, y0); cell (col, row) is the member
    ''' (row-1)*nCols+col of those taken. Each symbol goes in its cell ("6." is a digit with its
    ''' point). Line i starts at column lin_col(i), lies on the top edge of row lin_rig(i) and is
    ''' lin_lung(i) cells long. In a column operation (tipo 1) the first line shows at once; every
    ''' other line waits hidden with Tag "operaz" until the checker reveals it.
    ''' </summary>
    Sub p_operaz(ByVal x0 As Integer, ByVal y0 As Integer, ByVal cellW As Integer, ByVal cellH As Integer,
                 ByVal nCols As Integer, ByVal nRows As Integer, ByVal simboli As Object, ByVal colonne As Object,
                 ByVal righe As Object, ByVal lin_col As Object, ByVal lin_rig As Object, ByVal lin_lung As Object,
                 ByVal dim_font As Single, ByVal tipo As Integer)
        Dim k As Integer = prendi(OperationBoxes, nCols * nRows)
        Dim f As New Font("arial", SF(dim_font), FontStyle.Bold)
        For r As Integer = 1 To nRows
            For c As Integer = 1 To nCols
                With OperationBoxes(k - 1 + (r - 1) * nCols + c)
                    .Text = ""
                    .Font = f
                    .ForeColor = Color.Black
                    .BackColor = Color.White
                    .BorderStyle = BorderStyle.FixedSingle
                    .TextAlign = ContentAlignment.MiddleCenter
                    .Image = Nothing
                    .Bounds = Rectangle.FromLTRB(SX(x0 + (c - 1) * cellW), SY(y0 + (r - 1) * cellH), SX(x0 + c * cellW), SY(y0 + r * cellH))
                    .Tag = Nothing
                    .Enabled = True
                    .Visible = True
                    .BringToFront()
                End With
            Next
        Next
        For i As Integer = 0 To UBound(simboli)
            OperationBoxes(k - 1 + (righe(i) - 1) * nCols + colonne(i)).Text = CStr(simboli(i))
        Next
        Dim kl As Integer = prendi(LineBoxes, UBound(lin_col) + 1)
        For i As Integer = 0 To UBound(lin_col)
            Dim subito As Boolean = (tipo = 1 AndAlso i = 0)
            With LineBoxes(kl + i)
                .Text = ""
                .BackColor = Color.Blue
                .BorderStyle = BorderStyle.None
                .Image = Nothing
                .Bounds = New Rectangle(SX(x0 + (lin_col(i) - 1) * cellW), SY(y0 + (lin_rig(i) - 1) * cellH) - 2, SX(lin_lung(i) * cellW), 4)
                .Tag = If(subito, Nothing, "operaz")
                .Enabled = True
                .Visible = subito
                .BringToFront()
            End With
        Next
    End Sub
End Module
