Partial Public Class MainForm
    ' Every handler records the event with memorizza and then lets the screen shown answer it
    ' through entrata.ritorno.

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        inizializza()
        partenza()
    End Sub

    ' The members of the loaded arrays report their own events.
    Private Sub MainForm_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        AddHandler e.Control.MouseDown, AddressOf membro_MouseDown
        AddHandler e.Control.KeyDown, AddressOf tasto_KeyDown
        AddHandler e.Control.KeyPress, AddressOf tasto_KeyPress
    End Sub

    Friend Sub inizio_Click(sender As Object, e As EventArgs) Handles inizio.Click
        memorizza("inizio", "click")
        entrata.ritorno()
    End Sub

    Friend Sub ok_MouseDown(sender As Object, e As MouseEventArgs) Handles ok.MouseDown
        ok_dal_mouse = True
        memorizza("ok", "mousedown")
        entrata.ritorno()
    End Sub

    ' Enter or Space on a focused OK clicks it with no MouseDown: kind "click". The click that
    ' follows a MouseDown has been reported already.
    Private ok_dal_mouse As Boolean

    Friend Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        If ok_dal_mouse Then
            ok_dal_mouse = False
            Exit Sub
        End If
        memorizza("ok", "click")
        entrata.ritorno()
    End Sub

    Friend Sub p_MouseDown(sender As Object, e As MouseEventArgs) Handles p.MouseDown
        memorizza("p", "mousedown", If(e.Button = MouseButtons.Right, 2, 1), e.X, e.Y)
        entrata.ritorno()
    End Sub

    Friend Sub rit_Click(sender As Object, e As EventArgs) Handles rit.Click
        scarica_tutto()
        n_intervento = 0
        entrata.comincia()
    End Sub

    ' A press on a member of an array: its tag ("c" for ct, "im" for pt, else the array's name),
    ' its index and the point in the member; a right press has kind "mousedownright".
    Friend Sub membro_MouseDown(sender As Object, e As MouseEventArgs)
        Dim nome As String = ""
        Dim i As Integer = indice(sender, nome)
        If i = 0 Then Exit Sub
        memorizza(nome, If(e.Button = MouseButtons.Right, "mousedownright", "mousedown"), i, e.X, e.Y)
        entrata.ritorno()
    End Sub

    ' Keys, in the lessons' boxes, on OK, and on the form while KeyPreview is on: a key down has
    ' kind "keydown" and its key code, a typed character kind "keypress" and the character.
    Friend Sub tasto_KeyDown(sender As Object, e As KeyEventArgs)
        Dim nome As String = ""
        Dim i As Integer = indice(sender, nome)
        memorizza("tasto", "keydown", i, , , CInt(e.KeyCode), , nome)
        entrata.ritorno()
    End Sub

    Friend Sub tasto_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim nome As String = ""
        Dim i As Integer = indice(sender, nome)
        e.Handled = True
        memorizza("tasto", "keypress", i, , , AscW(e.KeyChar), CStr(e.KeyChar), nome)
        entrata.ritorno()
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        e.Handled = True
        tasto_KeyDown(ActiveControl, e)
    End Sub

    Private Sub MainForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        tasto_KeyPress(ActiveControl, e)
    End Sub

    ' The arrow keys move the focus before any KeyDown is raised; with KeyPreview on they go to
    ' the lesson instead.
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If KeyPreview AndAlso (keyData = Keys.Left OrElse keyData = Keys.Right OrElse keyData = Keys.Up OrElse keyData = Keys.Down) Then
            tasto_KeyDown(ActiveControl, New KeyEventArgs(keyData))
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
