''' <summary>
''' Drives the program as the pupil does: the main form shown once (it loads the controls), screens opened by their
''' code through comincia, and presses and keys sent through the form's own handlers.
''' </summary>
Module Programma
    Private caricato As Boolean

    Function form() As MainForm
        Dim f As MainForm = MathExercises.My.MyProject.Forms.MainForm
        If Not caricato Then
            caricato = True
            f.Show()
        End If
        Return f
    End Function

    Sub apri(ByVal codice As Integer)
        form()
        entrata.n_intervento = codice
        entrata.comincia()
    End Sub

    ''' <summary>Opens step passo of exercise es of the lesson shown, as fine does.</summary>
    Sub vai_a(ByVal es As Integer, ByVal passo As Integer)
        entrata.esercx = es
        entrata.ActiveStep = passo
        entrata.sotto_es = 1
        flusso.memorizza("inizio")
        entrata.ritorno()
    End Sub

    ''' <summary>A wrong answer: one more error, and the step stays where it was, still waiting.</summary>
    Sub sbaglia(ByVal risposta As Action)
        Dim es As Integer = entrata.esercx, passo As Integer = entrata.ActiveStep, e0 As Integer = entrata.errori
        Assert.Equal(2, entrata.sotto_es)
        risposta()
        Assert.Equal(e0 + 1, entrata.errori)
        Assert.Equal(es, entrata.esercx)
        Assert.Equal(passo, entrata.ActiveStep)
        Assert.Equal(2, entrata.sotto_es)
    End Sub

    Sub continua()
        form().inizio_Click(form().inizio, EventArgs.Empty)
    End Sub

    Sub premi(ByVal c As Control)
        form().membro_MouseDown(c, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Sub premi_ok()
        form().ok_MouseDown(form().ok, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Sub clic_foglio(ByVal x As Integer, ByVal y As Integer)
        form().p_MouseDown(form().p, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>Types the text key by key (key down, then the character), as the keyboard does.</summary>
    Sub scrivi(ByVal testo As String, Optional ByVal dove As Control = Nothing)
        For Each ch As Char In testo
            Dim codice As Keys = If(ch = vbCr, Keys.Enter, If(ch = " "c, Keys.Space, CType(AscW(Char.ToUpper(ch)), Keys)))
            form().tasto_KeyDown(dove, New KeyEventArgs(codice))
            form().tasto_KeyPress(dove, New KeyPressEventArgs(ch))
        Next
    End Sub

    Sub tasto(ByVal codice As Keys)
        form().tasto_KeyDown(Nothing, New KeyEventArgs(codice))
    End Sub
End Module
