''' <summary>
''' The abacus: one picture per rod (pt) with its beads, a caption under each rod and the
''' number label above (lt).
''' </summary>
Public Module prep_abaco
    ' The captions of the places, from thousandths to millions.
    Private ReadOnly posti As String() = {"th", "h", "t", "U", "T", "H", "Th", "TTh", "HTh", "M"}

    ''' <summary>
    ''' Draws an abacus of n_aste rods (the last n_dec of them decimal places) across larghezza from
    ''' x sinistra, altezza high, standing on base_y: the rods pt, their captions lt, then the
    ''' number label (lt(8) for 7 rods), white, showing valore as "#,##0" (empty for 0); the beads
    ''' show valore.
    ''' </summary>
    Sub p_abaco(ByVal larghezza As Integer, ByVal altezza As Integer, ByVal sinistra As Integer, ByVal base_y As Integer,
                ByVal n_aste As Integer, ByVal n_dec As Integer, ByVal valore As Object)
        Dim k As Integer = prendi(pt, n_aste)
        Dim kl As Integer = prendi(lt, n_aste + 1)
        Dim w As Double = larghezza / n_aste
        Dim f As New Font("arial", SF(14), FontStyle.Bold)
        For i As Integer = 0 To n_aste - 1
            Dim xa As Integer = SX(sinistra + i * w), xb As Integer = SX(sinistra + (i + 1) * w)
            With pt(k + i)
                .Bounds = Rectangle.FromLTRB(xa, SY(base_y - altezza + 45), xb, SY(base_y))
                .BackColor = Color.Cornsilk
                .BorderStyle = BorderStyle.None
                .SizeMode = PictureBoxSizeMode.Normal
                .Image = Nothing
                .Tag = Nothing
                .Enabled = True
                .Visible = True
                .BringToFront()
            End With
            With lt(kl + i)
                .Text = posti(n_aste - 1 - i - n_dec + 3)
                .Font = f
                .ForeColor = Color.Black
                .BackColor = Color.Cornsilk
                .BorderStyle = BorderStyle.None
                .TextAlign = ContentAlignment.MiddleCenter
                .Image = Nothing
                .Bounds = Rectangle.FromLTRB(xa, SY(base_y), xb, SY(base_y + 25))
                .Tag = Nothing
                .Enabled = True
                .Visible = True
                .BringToFront()
            End With
        Next
        With lt(kl + n_aste)
            Dim formato As String = If(n_dec > 0, "#,##0." & New String("0"c, n_dec), "#,##0")
            .Text = If(valore = 0, "", CDbl(valore).ToString(formato, Globalization.CultureInfo.InvariantCulture))
            .Font = New Font("arial", SF(18), FontStyle.Bold)
            .ForeColor = Color.Black
            .BackColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .Image = Nothing
            .Bounds = New Rectangle(SX(sinistra + larghezza / 2 - 120), SY(base_y - altezza), SX(240), SY(38))
            .Tag = Nothing
            .Enabled = True
            .Visible = True
            .BringToFront()
        End With
        abaco_rappr_num(pt, n_aste, n_dec, valore)
    End Sub

    ''' <summary>
    ''' Shows valore on the abacus last drawn by p_abaco on aste (pt): each rod gets as many beads
    ''' as its digit.
    ''' </summary>
    Sub abaco_rappr_num(ByVal aste As Object, ByVal n_aste As Integer, ByVal n_dec As Integer, ByVal valore As Object)
        Dim k As Integer = ultimo_primo(aste)
        Dim v As Long = CLng(Math.Round(CDbl(valore) * 10 ^ n_dec))
        Dim colori As Brush() = {Brushes.Blue, Brushes.Red, Brushes.Green}
        For i As Integer = 0 To n_aste - 1
            Dim posto As Integer = n_aste - 1 - i
            Dim cifra As Integer = CInt((v \ CLng(10 ^ posto)) Mod 10)
            Dim b As PictureBox = aste(k + i)
            Dim bmp As New Bitmap(Math.Max(b.Width, 1), Math.Max(b.Height, 1))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(b.BackColor)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.FillRectangle(Brushes.SaddleBrown, b.Width \ 2 - 2, 0, 4, b.Height)
                g.FillRectangle(Brushes.SaddleBrown, 0, b.Height - 8, b.Width, 8)
                Dim h As Single = (b.Height - 8) / 11.0F
                For n As Integer = 1 To cifra
                    g.FillEllipse(colori((posto - n_dec + 30) Mod 3), b.Width * 0.15F, b.Height - 8 - n * h, b.Width * 0.7F, h - 1)
                Next
            End Using
            b.Image = bmp
        Next
    End Sub
End Module
