''' <summary>
''' The program's one window. It fills the screen; the lessons draw their controls on it and the
''' frame controls below are laid out by ScreenPreparer.p_schermo.
''' </summary>
Partial Public Class MainForm
    Inherits Form

    Friend WithEvents p As PictureBox          ' the drawing sheet
    Friend WithEvents porta_cons As Label      ' the instruction
    Friend WithEvents conta_es As Label        ' exercises left
    Friend WithEvents inizio As Button         ' Continue
    Friend WithEvents ok As Button             ' OK
    Friend WithEvents rit As Button            ' Return
    Friend WithEvents curs As Label            ' the cursor of the squared paper

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        p = New PictureBox()
        porta_cons = New Label()
        conta_es = New Label()
        inizio = New Button()
        ok = New Button()
        rit = New Button()
        curs = New Label()
        SuspendLayout()
        p.BackColor = Color.White
        p.Visible = False
        porta_cons.BackColor = Color.FromArgb(255, 255, 224)
        porta_cons.BorderStyle = BorderStyle.FixedSingle
        conta_es.TextAlign = ContentAlignment.MiddleCenter
        conta_es.BorderStyle = BorderStyle.FixedSingle
        inizio.Text = "Continue"
        ok.Text = "OK"
        ok.Visible = False
        rit.Text = "Return"
        rit.Visible = False
        curs.BackColor = Color.Red
        curs.Visible = False
        Controls.AddRange(New Control() {curs, ok, inizio, rit, conta_es, porta_cons, p})
        Text = "MathExercises"
        BackColor = Color.FromArgb(230, 240, 250)
        StartPosition = FormStartPosition.Manual
        Bounds = Screen.PrimaryScreen.Bounds
        FormBorderStyle = FormBorderStyle.None
        ResumeLayout(False)
    End Sub
End Class
