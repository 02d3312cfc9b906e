''' <summary>Lays out the frame of a screen: instruction, counter, Continue, Return and the sheet.</summary>
Partial Public Module ScreenPreparer
    ''' <summary>Places the frame controls of MainForm in the 800 by 600 layout and shows Return.</summary>
    Sub p_schermo()
        With MainForm
            .porta_cons.SetBounds(SX(5), SY(5), SX(670), SY(80))
            .porta_cons.Font = New Font("arial", 11 * FontScale, FontStyle.Bold)
            .porta_cons.Visible = True
            .conta_es.SetBounds(SX(690), SY(50), SX(100), SY(30))
            .conta_es.Font = New Font("arial", 12 * FontScale, FontStyle.Bold)
            .inizio.SetBounds(SX(690), SY(5), SX(100), SY(40))
            .inizio.Font = New Font("arial", 11 * FontScale, FontStyle.Bold)
            .rit.SetBounds(SX(690), SY(555), SX(100), SY(35))
            .rit.Font = .inizio.Font
            .ok.SetBounds(SX(690), SY(505), SX(100), SY(40))
            .ok.Font = .inizio.Font
            .p.SetBounds(0, SY(90), SX(800), SY(460))
            .p.SendToBack()
            .ok.Visible = False
            .curs.Visible = False
            .conta_es.Visible = True
            .rit.Visible = True
        End With
    End Sub
End Module
