''' <summary>
''' Builds eleven screen exercises about measuring surfaces. Each exercise has its own private
''' routine, and ritorno picks which one runs from the shared esercx value. prep_int fills eserc
''' with how many ActiveStep values each exercise handles, restarts the step counters and calls
''' prep_intervento; inizio either calls p_schermo or, when MainForm.rit is showing, clears the
''' screen and reenters ritorno. Inside an exercise, ActiveStep picks the stage and sotto_es the
''' sub-step. On sub-step 1 the controls are built only when memorizza returns "inizio", and later
''' sub-steps only repeat the activation call. Each build hands prompt text, positions, fonts and
''' colours to the prep_* helpers and ends with an att_* call carrying the expected answer.
''' </summary>
Module Lesson29

#Region "funzioni_calcolo_esercizi__relativo_agli_interventi"

    ''' <summary>
    ''' Two multiple-choice questions on the room story, whose passage is set up by prep_rtbox.p_rtb
    ''' with "probl_26", answered from a grid of six choices.
    ''' </summary>
    Private Sub esercizio01()
        ' Every local is Object, so the comparisons and array assignments below rely on late
        ' binding (Option Strict Off); col_r starts as a single Color for the box and is later
        ' replaced by a Color array for the labels.
        Dim nee, st, esegui_p, testo, txt As Object
        Dim posx, posy, font_r, size_r, col_r, f_r, stile_f_r As Object
        Dim dom1, dom2, alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_ss_r As Object
        Dim risp1, risp2, risp3, risp4, risp5, risp6, alt_p, lungh_p, posx_p, posy_p, font_p, txt_p As Object
        ' ActiveStep selects the stage; exercise 01 handles only stage 1, matching eserc(1) = 1 in
        ' prep_int, so any other value makes this routine do nothing.
        nee = ActiveStep
        If nee = 1 Then
            ' Sub-step 1 is the pass that may build the screen; any sub-step above 1 only re-arms
            ' the answer check on what is already shown.
            st = sotto_es
            If st = 1 Then
                'questo punto lo esegue una volta sola, al principio quando vuole stampare la consegna
                esegui_p = memorizza(, , , , , , , , , , , True)
                ' Only the result "inizio" from memorizza creates the controls; any other result
                ' on sub-step 1 leaves the screen untouched and arms no answer check either.
                If esegui_p = "inizio" Then
                    'preparazione consegna centro
                    testo = "Read the text and answer the questions by choosing the correct answers."
                    txt = ""
                    ' The prompt goes out with an empty explanation txt and 1 in the last slot;
                    ' exercises 05 to 08 pass an explanation string and 2 there instead.
                    prep_cons.p_cons8(testo, 100, 14, 12, 2, True, txt, 1)

                    'preparazione rettangolo rtb
                    posx = 560
                    posy = 220
                    font_r = 0
                    size_r = 100
                    col_r = Color.GreenYellow
                    f_r = "probl_26"
                    stile_f_r = "f.i.n.e.26"

                    ' p_rtb takes posy before posx, so the box sits at x 560, y 220; swapping the
                    ' two arguments would move it to x 220, y 560.
                    prep_rtbox.p_rtb(posy, posx, font_r, size_r, col_r, f_r, stile_f_r)

                    dom1 = "Which of the two classmates has the bigger room?"
                    dom2 = "Which unit of measurement did Luca use to measure the room?"

                    'PREPARAZIONE CONSEGNE IN LABEL
                    '---------------------------------
                    alt_l = New Integer() {20}
                    lungh_l = New Integer() {550}
                    txt_l = New Object() {dom1, dom2}
                    ' Label positions come from calc_posx and calc_posy with starts 5 and 340; the
                    ' answer grid below uses the same 100 y step but starts at 370, 30 below these
                    ' labels, and passes 2 and 3 instead of 2 and 1.
                    posx_l = calc_posx(5, 200, 2, 1)
                    posy_l = calc_posy(340, 100, 2, 1)
                    ' The size is 12 multiplied by FontScale, the same scaling applied to every
                    ' Font built in this module.
                    form_r = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    dist_r = New Integer() {1}
                    ' New Integer(0) {} is a one-element array holding 0, not an empty array,
                    ' because the bound given is the upper index.
                    largh_r = New Integer(0) {}
                    col_r = New Color() {Color.Red}
                    col_ss_r = New Color() {Color.Transparent}

                    prep_la.p_l1_11(alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_r, col_ss_r)

                    risp1 = "It cannot be determined"
                    risp2 = "Luca"
                    risp3 = "Gino"
                    risp4 = "A square cardboard of unspecified size"
                    risp5 = "A square cardboard of the same size as Gino's"
                    risp6 = "A rectangular cardboard of the same size as Gino's"

                    lungh_p = New Integer() {180}
                    ' One height per choice: the three short answers get 50 and the three longer
                    ' cardboard sentences get 70, while lungh_p gives the single width 180 for all
                    ' of them.
                    alt_p = New Integer() {50, 50, 50, 70, 70, 70}
                    posx_p = calc_posx(5, 180, 2, 3)
                    posy_p = calc_posy(370, 100, 2, 3)
                    ' Choices are listed three per row, so the names fill the first row and the
                    ' cardboard answers the second.
                    txt_p = New Object() {risp1, risp2, risp3, risp4, risp5, risp6}
                    font_p = 10

                    prep_cb.p_c_6(alt_p, lungh_p, posx_p, posy_p, font_p, txt_p)

                    'preparazioni - attivazioni relative ai risultati
                    att_risp.att_risposte_c(New Integer() {1, 4}, True)

                End If
            ElseIf st > 1 Then
                ' Expected choices, counted from 1 in txt_p order: 1 ("It cannot be determined")
                ' for the first question and 4 ("A square cardboard of unspecified size") for the
                ' second. The same array is used in the build branch above, so change both
                ' together.
                att_risp.att_risposte_c(New Integer() {1, 4}, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same layout as exercise 01 for the desk story in "probl_27". Locals are declared inside the
    ''' branches here, so each name exists only in the block that uses it.
    ''' </summary>
    Private Sub esercizio02()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st As Object
            st = sotto_es
            If st = 1 Then
                'questo punto lo esegue una volta sola, al principio quando vuole stampare la consegna
                Dim esegui_p As Object
                esegui_p = memorizza(, , , , , , , , , , , True)
                ' As in exercise 01, only "inizio" builds the screen; any other result leaves
                ' sub-step 1 doing nothing.
                If esegui_p = "inizio" Then
                    Dim testo, txt As Object

                    'preparazione consegna centro
                    testo = "Read the text and answer the questions by choosing the correct answers."
                    txt = ""
                    prep_cons.p_cons8(testo, 100, 14, 12, 2, True, txt, 1)

                    'preparazione rettangolo rtb
                    Dim posx, posy, font_r, size_r, col_r, f_r, stile_f_r As Object
                    posx = 560
                    posy = 220
                    font_r = 0
                    size_r = 100
                    col_r = Color.GreenYellow
                    f_r = "probl_27"
                    stile_f_r = "f.i.n.e.27"

                    ' posy again goes before posx in the call.
                    prep_rtbox.p_rtb(posy, posx, font_r, size_r, col_r, f_r, stile_f_r)

                    Dim dom1, dom2, alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_ss_r As Object
                    dom1 = "Which of the two classmates has the bigger desk?"
                    dom2 = "Which unit of measurement did Piero use to measure the surface of the desk?"

                    'PREPARAZIONE CONSEGNE IN LABEL
                    '---------------------------------
                    alt_l = New Integer() {20}
                    lungh_l = New Integer() {550}
                    txt_l = New Object() {dom1, dom2}
                    posx_l = calc_posx(5, 200, 2, 1)
                    posy_l = calc_posy(340, 100, 2, 1)
                    form_r = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    dist_r = New Integer() {1}
                    largh_r = New Integer(0) {}
                    col_r = New Color() {Color.Red}
                    col_ss_r = New Color() {Color.Transparent}

                    prep_la.p_l1_11(alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_r, col_ss_r)

                    ' Compared with exercise 01 the two square-cardboard options swap places: the
                    ' one matching the other classmate's size is now 4 and the unspecified size is
                    ' 5.
                    Dim risp1, risp2, risp3, risp4, risp5, risp6, alt_p, lungh_p, posx_p, posy_p, font_p, txt_p As Object
                    risp1 = "It cannot be determined"
                    risp2 = "Paolo"
                    risp3 = "Piero"
                    risp4 = "A square cardboard of the same size as Paolo's"
                    risp5 = "A square cardboard of unspecified size"
                    risp6 = "A rectangular cardboard of the same size as Paolo's"

                    lungh_p = New Integer() {180}
                    ' The first three heights of 50 apply to the names and the last three of 70 to
                    ' the longer sentences, in txt_p order.
                    alt_p = New Integer() {50, 50, 50, 70, 70, 70}
                    posx_p = calc_posx(5, 180, 2, 3)
                    posy_p = calc_posy(370, 100, 2, 3)
                    txt_p = New Object() {risp1, risp2, risp3, risp4, risp5, risp6}
                    font_p = 10

                    prep_cb.p_c_6(alt_p, lungh_p, posx_p, posy_p, font_p, txt_p)

                    'preparazioni - attivazioni relative ai risultati
                    att_risp.att_risposte_c(New Integer() {2, 4}, True)

                End If
            ElseIf st > 1 Then
                ' Expected choices are 2 ("Paolo") and 4 ("A square cardboard of the same size as
                ' Paolo's"). Keep this array identical to the one in the build branch.
                att_risp.att_risposte_c(New Integer() {2, 4}, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Four definition questions on square units with twelve choices; the passage set up with
    ''' "probl_28" is placed at y 180, where exercises 01 and 02 use 220.
    ''' </summary>
    Private Sub esercizio03()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st As Object
            st = sotto_es
            If st = 1 Then
                'questo punto lo esegue una volta sola, al principio quando vuole stampare la consegna
                Dim esegui_p As Object
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, txt As Object

                    'preparazione consegna centro
                    testo = "Read the text and answer the questions by choosing the correct answers."
                    txt = ""
                    prep_cons.p_cons8(testo, 100, 14, 12, 2, True, txt, 1)

                    'preparazione rettangolo rtb
                    Dim posx, posy, font_r, size_r, col_r, f_r, stile_f_r As Object
                    posx = 560
                    posy = 180
                    font_r = 0
                    size_r = 100
                    col_r = Color.Cyan
                    f_r = "probl_28"
                    stile_f_r = "f.i.n.e.28"

                    prep_rtbox.p_rtb(posy, posx, font_r, size_r, col_r, f_r, stile_f_r)

                    Dim dom1, dom2, dom3, dom4, alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_ss_r As Object
                    dom1 = "What is a SQUARE METER?"
                    dom2 = "What is a SQUARE DECIMETER?"
                    dom3 = "What is a SQUARE CENTIMETER?"
                    dom4 = "What is the unit of measurement for surfaces?"

                    'PREPARAZIONE CONSEGNE IN LABEL
                    '---------------------------------
                    alt_l = New Integer() {20}
                    lungh_l = New Integer() {550}
                    txt_l = New Object() {dom1, dom2, dom3, dom4}
                    posx_l = calc_posx(5, 200, 4, 1)
                    ' Four labels 80 apart from y 290; the choice rows below use the same step
                    ' from 310, so each row lies 20 below its question.
                    posy_l = calc_posy(290, 80, 4, 1)
                    form_r = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    dist_r = New Integer() {1}
                    largh_r = New Integer(0) {}
                    col_r = New Color() {Color.Red}
                    col_ss_r = New Color() {Color.Transparent}

                    prep_la.p_l1_11(alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_r, col_ss_r)

                    Dim risp1, risp2, risp3, risp4, risp5, risp6, alt_p, lungh_p, posx_p, posy_p, font_p, txt_p As Object
                    risp1 = "A square with sides of 1 meter"
                    risp2 = "A square with sides of 1 decimeter"
                    risp3 = "A square with sides of 1 centimeter"
                    risp4 = "The meter"
                    risp5 = "The square meter"
                    risp6 = "The liter"

                    lungh_p = New Integer() {180}
                    ' A single height of 40 and a single width of 180 serve all twelve choices.
                    alt_p = New Integer() {40}
                    posx_p = calc_posx(5, 180, 4, 3)
                    posy_p = calc_posy(310, 80, 4, 3)
                    ' The first three rows repeat the same three side-length answers and the
                    ' fourth lists the units. Numbered from 1 row by row, that gives 1–3, 4–6, 7–9
                    ' and 10–12.
                    txt_p = New Object() {risp1, risp2, risp3, risp1, risp2, risp3, risp1, risp2, risp3, risp4, risp5, risp6}
                    font_p = 10

                    prep_cb.p_c_6(alt_p, lungh_p, posx_p, posy_p, font_p, txt_p)

                    'preparazioni - attivazioni relative ai risultati
                    att_risp.att_risposte_c(New Integer() {1, 5, 9, 11}, True)

                End If
            ElseIf st > 1 Then
                ' Expected: 1 (side of 1 meter) in row 1, 5 (side of 1 decimeter) in row 2, 9
                ' (side of 1 centimeter) in row 3 and 11 ("The square meter") in row 4. The first
                ' three fall on the diagonal of the repeated rows.
                att_risp.att_risposte_c(New Integer() {1, 5, 9, 11}, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three questions on the symbols of square units, answered by choosing among pictures. The
    ''' choice texts are blank and the pictures are set after the grid is built.
    ''' </summary>
    Private Sub esercizio04()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st As Object
            st = sotto_es
            If st = 1 Then
                'questo punto lo esegue una volta sola, al principio quando vuole stampare la consegna
                Dim esegui_p As Object
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, txt As Object

                    'preparazione consegna centro
                    testo = "Read the text and answer the questions by choosing the correct answers."
                    txt = ""
                    prep_cons.p_cons8(testo, 100, 14, 12, 2, True, txt, 1)

                    'preparazione rettangolo rtb
                    Dim posx, posy, font_r, size_r, col_r, f_r, stile_f_r As Object
                    posx = 560
                    posy = 240
                    font_r = 0
                    size_r = 100
                    col_r = Color.GreenYellow
                    f_r = "probl_29"
                    stile_f_r = "f.i.n.e.29"

                    prep_rtbox.p_rtb(posy, posx, font_r, size_r, col_r, f_r, stile_f_r)

                    Dim dom1, dom2, dom3, alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_ss_r As Object
                    dom1 = "What is the symbol for the square meter?"
                    dom2 = "What is the symbol for the square decimeter?"
                    dom3 = "What is the symbol for the square centimeter?"

                    'PREPARAZIONE CONSEGNE IN LABEL
                    '---------------------------------
                    alt_l = New Integer() {20}
                    lungh_l = New Integer() {550}
                    txt_l = New Object() {dom1, dom2, dom3}
                    posx_l = calc_posx(5, 200, 3, 1)
                    posy_l = calc_posy(350, 80, 3, 1)
                    form_r = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    dist_r = New Integer() {1}
                    largh_r = New Integer(0) {}
                    col_r = New Color() {Color.Red}
                    col_ss_r = New Color() {Color.Transparent}

                    prep_la.p_l1_11(alt_l, lungh_l, txt_l, posx_l, posy_l, form_r, dist_r, largh_r, col_r, col_ss_r)

                    Dim risp1, risp2, risp3, alt_p, lungh_p, posx_p, posy_p, font_p, txt_p As Object
                    ' All nine choice texts are empty strings, so what each choice shows depends
                    ' only on the images assigned to ct below.
                    risp1 = ""
                    risp2 = ""
                    risp3 = ""

                    lungh_p = New Integer() {80}
                    alt_p = New Integer() {50}
                    ' Width 80 with an x step of 100 leaves 20 between neighbouring choices in
                    ' each row of three.
                    posx_p = calc_posx(5, 100, 3, 3)
                    posy_p = calc_posy(370, 80, 3, 3)
                    txt_p = New Object() {risp1, risp2, risp3, risp1, risp2, risp3, risp1, risp2, risp3}
                    font_p = 10

                    prep_cb.p_c_6(alt_p, lungh_p, posx_p, posy_p, font_p, txt_p)
                    'preparo le immagini al posto delle caselle di testo del comb_p per poter
                    'assegnare le immagini dipendenti dal risultato
                    ct(1).image = mag_imm_picturebox(422).image
                    ' Each row of three receives images 422, 423 and 424 from mag_imm_picturebox
                    ' in the same order. They are assigned only after p_c_6 has run, following the
                    ' order of the nine blank choices.
                    ct(2).image = mag_imm_picturebox(423).image
                    ct(3).image = mag_imm_picturebox(424).image
                    ct(4).image = mag_imm_picturebox(422).image
                    ct(5).image = mag_imm_picturebox(423).image
                    ct(6).image = mag_imm_picturebox(424).image
                    ct(7).image = mag_imm_picturebox(422).image
                    ct(8).image = mag_imm_picturebox(423).image
                    ct(9).image = mag_imm_picturebox(424).image
                    'preparazioni - attivazioni relative ai risultati
                    att_risp.att_risposte_c(New Integer() {1, 5, 9}, True)

                End If
            ElseIf st > 1 Then
                ' Expected choices 1, 5 and 9 are the first image in row 1, the second in row 2
                ' and the third in row 3, since every row repeats the same three images in the
                ' same order.
                att_risp.att_risposte_c(New Integer() {1, 5, 9}, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two stages on Piero's desk: stage 1 covers an orange rectangle with tiles, and stage 2 asks
    ''' for the area typed beside a dm label, expected "48". This matches eserc(5) = 2.
    ''' </summary>
    Private Sub esercizio05()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st, esegui_p As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, spieg As Object
                    testo = "The rectangle you see is Piero’s desktop surface. Measure its area by covering it with square decimeters and then press 'Enter'. To cover it with square decimeters, read the explanations beside it."
                    spieg = prep_testo.spieg_ricopri_superf_ok
                    ' Unlike exercises 01 to 04, an explanation text from prep_testo goes
                    ' alongside the prompt, with 2 in the last slot.
                    prep_cons.p_cons8(testo, 100, 12, 10, 9, True, spieg, 2)

                    Dim a As Object
                    a = mag_imm_picturebox(423).image
                    ' p_tab_im receives 8 and 6 with the picture a, starting at 120,120; 8 × 6 =
                    ' 48 is the count given to att_ricopri_superf_ok and also the text expected in
                    ' stage 2.
                    prep_tab.p_tab_im(120, 120, 8, 6, 40, 40, a, 1, False)

                    Dim posx, posy, par1, par2, col_r As Object
                    posx = 119
                    posy = 119
                    par1 = 328
                    par2 = 246
                    col_r = Color.Orange
                    ' The rectangle is 328 × 246, that is 8 × 41 by 6 × 41, and it starts one
                    ' pixel before the 120,120 used by p_tab_im. Exercises 06 to 08 follow the
                    ' same 41-per-unit rule, so change the grid and the rectangle together.
                    prep_disegno.prep_rettangolo_colorato(posx, posy, par1, par2, col_r)
                    lt(1).enabled = False
                    lt(1).SendToBack()
                    ' The sub-step branch below repeats this call with the same 1 and 48, so a new
                    ' count must be written in both places.
                    attiva.att_ricopri_superf_ok(pt, 1, 48, True)
                End If
            ElseIf st > 1 Then
                attiva.att_ricopri_superf_ok(pt, 1, 48, True)
            End If
        ElseIf nee = 2 Then
            Dim st, esegui_p, test_spieg_scrivi, spieg, txt_t As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                ' The build again depends on memorizza returning "inizio".
                If esegui_p = "inizio" Then
                    test_spieg_scrivi = "Write the measurement of the desk’s surface on the yellow label."
                    spieg = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(test_spieg_scrivi, 100, 12, 10, 9, True, spieg, 2)

                    ' First label pair: a small "2" (12 pt, 20 high) at x 295 and "dm" (24 pt, 45
                    ' high) at x 250, both from y 500. The smaller "2" therefore sits at the top
                    ' right like an exponent. Each array lists the two labels in the same order.
                    Dim largh_t As Object = {15, 60}
                    Dim alt_t As Object = {20, 45}
                    Dim posx_t As Object = {295, 250}
                    Dim posy_t As Object = {500}

                    'preparazione delle due label
                    txt_t = {"2", "dm"}
                    Dim font1 As Object = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    Dim colore1 As Object = {Color.Yellow}
                    Dim colore_ss1 As Object = {Color.Black}
                    prep_tx.p_t6(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    ' The same variables are reassigned to one-element arrays for the input label:
                    ' an empty yellow box 50 wide at x 200, ending exactly at 250 where "dm"
                    ' begins, so the typed number reads before the unit.
                    colore_ss1 = {Color.Black}
                    font1 = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    largh_t = {50}
                    alt_t = {45}
                    posx_t = {200}
                    posy_t = {500}
                    colore1 = {Color.Yellow}
                    txt_t = {""}
                    prep_tx.p_t7(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    Dim num_casella As Object
                    Dim y As Object = {1}
                    ' num_casella holds the expected text "48", equal to the 8 × 6 count from
                    ' stage 1, and goes to att_scrivi_tab_t_3 with y and t7_t.
                    num_casella = {"48"}

                    attiva_scrivi.att_scrivi_tab_t_3(num_casella, y, t7_t, True)

                End If

            ElseIf st > 1 Then
                ' Later sub-steps pass zeros, so the expected "48" reaches att_scrivi_tab_t_3 only
                ' through the sub-step 1 call.
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same two stages as exercise 05 for Paolo's desk: a 9 by 6 tile grid and a GreenYellow 369 ×
    ''' 246 rectangle (9 × 41 by 6 × 41). The cover count and the typed answer are both 54 = 9 × 6.
    ''' </summary>
    Private Sub esercizio06()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st, esegui_p As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, spieg As Object
                    testo = "The rectangle you see is Paolo’s desktop surface. Measure its area by covering it with square decimeters and then press 'Enter'. To cover it with square decimeters, read the explanations beside it."
                    spieg = prep_testo.spieg_ricopri_superf_ok
                    prep_cons.p_cons8(testo, 100, 12, 10, 9, True, spieg, 2)

                    Dim a As Object
                    a = mag_imm_picturebox(423).image
                    ' 9 in place of exercise 05's 8 widens the grid by one column of tiles.
                    prep_tab.p_tab_im(120, 120, 9, 6, 40, 40, a, 1, False)

                    Dim posx, posy, par1, par2, col_r As Object
                    posx = 119
                    posy = 119
                    par1 = 369
                    par2 = 246
                    col_r = Color.GreenYellow
                    prep_disegno.prep_rettangolo_colorato(posx, posy, par1, par2, col_r)
                    lt(1).enabled = False
                    lt(1).SendToBack()
                    ' 54 here, in the sub-step branch below and in num_casella of stage 2 must all
                    ' stay equal.
                    attiva.att_ricopri_superf_ok(pt, 1, 54, True)
                End If
            ElseIf st > 1 Then
                attiva.att_ricopri_superf_ok(pt, 1, 54, True)
            End If
        ElseIf nee = 2 Then
            Dim st, esegui_p, test_spieg_scrivi, spieg, txt_t As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    test_spieg_scrivi = "Write the measurement of the desk’s surface on the yellow label."
                    spieg = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(test_spieg_scrivi, 100, 12, 10, 9, True, spieg, 2)

                    Dim largh_t As Object = {15, 60}
                    Dim alt_t As Object = {20, 45}
                    Dim posx_t As Object = {295, 250}
                    Dim posy_t As Object = {500}

                    'preparazione delle due label
                    txt_t = {"2", "dm"}
                    Dim font1 As Object = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    Dim colore1 As Object = {Color.Yellow}
                    Dim colore_ss1 As Object = {Color.Black}
                    prep_tx.p_t6(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    colore_ss1 = {Color.Black}
                    font1 = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    largh_t = {50}
                    alt_t = {45}
                    posx_t = {200}
                    posy_t = {500}
                    colore1 = {Color.Yellow}
                    txt_t = {""}
                    prep_tx.p_t7(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    Dim num_casella As Object
                    Dim y As Object = {1}
                    ' Expected typed area, 9 × 6 from the stage 1 grid.
                    num_casella = {"54"}

                    attiva_scrivi.att_scrivi_tab_t_3(num_casella, y, t7_t, True)

                End If

            ElseIf st > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rectangle version without a story: a 6 by 4 grid under a 246 × 164 rectangle (6 × 41 by 4 ×
    ''' 41), with area 24 in both stages.
    ''' </summary>
    Private Sub esercizio07()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st, esegui_p As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, spieg As Object
                    testo = "Measure the area of this rectangle by covering it with square decimeters and then press 'Enter'."
                    spieg = prep_testo.spieg_ricopri_superf_ok
                    prep_cons.p_cons8(testo, 100, 12, 10, 9, True, spieg, 2)

                    Dim a As Object
                    a = mag_imm_picturebox(423).image
                    prep_tab.p_tab_im(120, 120, 6, 4, 40, 40, a, 1, False)

                    Dim posx, posy, par1, par2, col_r As Object
                    posx = 119
                    posy = 119
                    par1 = 246
                    par2 = 164
                    col_r = Color.GreenYellow
                    prep_disegno.prep_rettangolo_colorato(posx, posy, par1, par2, col_r)
                    lt(1).enabled = False
                    lt(1).SendToBack()
                    ' 24 = 6 × 4; the sub-step branch below repeats the same value.
                    attiva.att_ricopri_superf_ok(pt, 1, 24, True)
                End If

            ElseIf st > 1 Then
                attiva.att_ricopri_superf_ok(pt, 1, 24, True)
            End If
        ElseIf nee = 2 Then
            Dim st, esegui_p, txt_t As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, spieg As Object
                    ' Shorter prompt than exercises 05 and 06; the dm label layout below is
                    ' unchanged.
                    testo = "Write the area of this rectangle on the label."
                    spieg = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(testo, 100, 12, 10, 9, True, spieg, 2)

                    Dim largh_t As Object = {15, 60}
                    Dim alt_t As Object = {20, 45}
                    Dim posx_t As Object = {295, 250}
                    Dim posy_t As Object = {500}

                    'preparazione delle due label
                    txt_t = {"2", "dm"}
                    Dim font1 As Object = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    Dim colore1 As Object = {Color.Yellow}
                    Dim colore_ss1 As Object = {Color.Black}
                    prep_tx.p_t6(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    colore_ss1 = {Color.Black}
                    font1 = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    largh_t = {50}
                    alt_t = {45}
                    posx_t = {200}
                    posy_t = {500}
                    colore1 = {Color.Yellow}
                    txt_t = {""}
                    prep_tx.p_t7(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    Dim num_casella As Object
                    Dim y As Object = {1}
                    ' 24 matches the 6 × 4 count of stage 1.
                    num_casella = {"24"}

                    attiva_scrivi.att_scrivi_tab_t_3(num_casella, y, t7_t, True)
                End If

            ElseIf st > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as exercise 07 but with a long, thin 12 by 2 grid and a 492 × 82 rectangle (12 × 41 by
    ''' 2 × 41), so the area is again 24 on a different shape.
    ''' </summary>
    Private Sub esercizio08()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st, esegui_p As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, spieg As Object
                    testo = "Measure the area of this rectangle by covering it with square decimeters and then press 'Enter'."
                    spieg = prep_testo.spieg_ricopri_superf_ok
                    prep_cons.p_cons8(testo, 100, 12, 10, 9, True, spieg, 2)

                    Dim a As Object
                    a = mag_imm_picturebox(423).image
                    ' The grid starts at x 20 here, against 120 in exercises 05 to 07; the
                    ' rectangle's x 19 keeps the one-pixel offset.
                    prep_tab.p_tab_im(20, 120, 12, 2, 40, 40, a, 1, False)

                    Dim posx, posy, par1, par2, col_r As Object
                    posx = 19
                    posy = 119
                    par1 = 492
                    par2 = 82
                    col_r = Color.GreenYellow
                    prep_disegno.prep_rettangolo_colorato(posx, posy, par1, par2, col_r)
                    lt(1).enabled = False
                    lt(1).SendToBack()
                    attiva.att_ricopri_superf_ok(pt, 1, 24, True)
                End If

            ElseIf st > 1 Then
                attiva.att_ricopri_superf_ok(pt, 1, 24, True)
            End If
        ElseIf nee = 2 Then
            Dim st, esegui_p, txt_t As Object
            st = sotto_es
            If st = 1 Then
                'il primo intervento lo esegua in modo particolare
                esegui_p = memorizza(, , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, spieg As Object
                    testo = "Write the area of this rectangle on the label."
                    spieg = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(testo, 100, 12, 10, 9, True, spieg, 2)

                    Dim largh_t As Object = {15, 60}
                    Dim alt_t As Object = {20, 45}
                    Dim posx_t As Object = {295, 250}
                    Dim posy_t As Object = {500}

                    'preparazione delle due label
                    txt_t = {"2", "dm"}
                    Dim font1 As Object = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    Dim colore1 As Object = {Color.Yellow}
                    Dim colore_ss1 As Object = {Color.Black}
                    prep_tx.p_t6(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    colore_ss1 = {Color.Black}
                    font1 = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                    largh_t = {50}
                    alt_t = {45}
                    posx_t = {200}
                    posy_t = {500}
                    colore1 = {Color.Yellow}
                    txt_t = {""}
                    prep_tx.p_t7(alt_t, largh_t, txt_t, posx_t, posy_t, colore1, colore_ss1, font1)

                    Dim num_casella As Object
                    Dim y As Object = {1}
                    ' 24 = 12 × 2, the same value as exercise 07 even though the shape differs.
                    num_casella = {"24"}

                    attiva_scrivi.att_scrivi_tab_t_3(num_casella, y, t7_t, True)
                End If

            ElseIf st > 1 Then
                ' As in the other typed stages, later sub-steps pass only zeros.
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Four stages share one body. ActiveStep 1 to 4 choose the fill colour, the target area and
    ''' its label, matching eserc(9) = 4 in prep_int; each stage starts from a 3 by 2 grid that must
    ''' be changed to reach 28, 25, 7 or 14 squares.
    ''' </summary>
    Private Sub esercizio09()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 OrElse nee = 2 OrElse nee = 3 OrElse nee = 4 Then
            Dim st, esegui_p, esegui_s As Object
            st = sotto_es
            If st = 1 Then
                'il sotto-int. consegna serve a dare l'int partendo dall'area;
                'il secondo sotto-int., alla fine, serve a riempire la figura in base al maggiore o minore lavoro fatto
                esegui_p = memorizza(, , , , , , , , , , , True)
                ' A second memorizza result is taken with the fourteenth argument set; only
                ' esegui_p decides whether the build below runs.
                esegui_s = memorizza(, , , , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    ' scarica_es is called first, before the prompt and grid for the new stage are
                    ' prepared.
                    scarica_es()
                    Dim testo, spieg As Object
                    ' Stage 1 gets the full instructions and stages 2 to 4 a short prompt; testo
                    ' would stay Nothing only for an ActiveStep outside 1 to 4, which the outer
                    ' test excludes.
                    If ActiveStep = 1 Then
                        testo = "Enlarge the rectangle until you obtain one with the area specified in the text below the grid. Know that one small square measures one square decimeter. To enlarge the figure, read the explanations beside it."
                    End If
                    If ActiveStep > 1 Then
                        testo = "Modify the figure until it has the specified area."
                    End If

                    spieg = prep_testo.spieg_ingr_rettangolo_ok
                    prep_cons.p_cons8(testo, 110, 14, 10, 0, True, spieg, 1)

                    'attivazione rettangolo con reticolato - relativo al testo sopra
                    Dim x, y, c, s, a As Object
                    x = 20
                    y = 150
                    s = 35
                    ' c = 3 and a = 2 give the starting 3 × 2 grid, 6 squares, placed at 20,150
                    ' with s = 35.
                    c = 3
                    a = 2
                    Dim col_r As Object
                    ' Choose picks by 1-based index, so ActiveStep 2 gives Magenta; an index
                    ' outside 1 to 4 would return Nothing, which the outer test rules out.
                    col_r = Choose(ActiveStep, Color.Yellow, Color.Magenta, Color.GreenYellow, Color.Red)

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(1).SendToBack()

                    ' With KeyPreview True, MainForm receives key events before the focused
                    ' control; nothing in this module sets it back to False.
                    MainForm.KeyPreview = True

                    'preparazione testo che appare quando area cerchiata è corretta
                    a = {40}
                    ' a and c, which held the grid size, are reused as one-element arrays for the
                    ' area label, in the slots where exercise 01 passes alt_l and lungh_l; they
                    ' must be reset before the activation call.
                    c = {300}
                    Dim txt_r
                    ' Each label text must agree with the ar_c value chosen below for the same
                    ' ActiveStep: 28, 25, 7 and 14.
                    If ActiveStep = 1 Then
                        txt_r = {"Area = 28 squares"}
                    End If
                    If ActiveStep = 2 Then
                        txt_r = {"Area = 25 squares"}
                    End If
                    If ActiveStep = 3 Then
                        txt_r = {"Area = 7 squares"}
                    End If
                    If ActiveStep = 4 Then
                        txt_r = {"Area = 14 squares"}
                    End If
                    x = {120}
                    y = {480}
                    Dim f_r As Object = {New Font("Arial", 24 * FontScale, FontStyle.Bold)}
                    Dim stile_f_r As Object = {1}
                    Dim size_r As Object = New Integer(0) {}
                    Dim colore_r As Object = {Color.Black}
                    Dim colore_ss_r As Object = {Color.Transparent}

                    ' The label appears at 120,480 in 24 pt Arial, black on a transparent
                    ' background.
                    prep_la.p_l1_11(a, c, txt_r, x, y, f_r, stile_f_r, size_r, colore_r, colore_ss_r)

                    'Aggiornamento
                    MainForm.Refresh()

                    'attivazioni
                    c = 3
                    ' Resetting c and a to 3 and 2 gives att_ingr_rettangolo_ok the starting grid
                    ' size; left as they were, it would receive the label arrays instead.
                    a = 2

                    Dim ar_c As Object
                    ' ar_c is the target area for the stage; ActiveStep 3, for example, gives 7,
                    ' one square more than the starting 3 × 2 = 6.
                    ar_c = Choose(ActiveStep, 28, 25, 7, 14)

                    attiva_disegno.att_ingr_rettangolo_ok(c, a, ar_c)
                End If
            ElseIf st > 1 Then
                ' Later sub-steps pass zeros, so the grid size and the target reach
                ' att_ingr_rettangolo_ok only through the sub-step 1 call.
                attiva_disegno.att_ingr_rettangolo_ok(0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows four gridded rectangles and asks which two are equivalent, with one expected choice
    ''' among four sentences.
    ''' </summary>
    Private Sub esercizio10()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st, esegui_p, esegui_s As Object
            st = sotto_es
            If st = 1 Then
                'il sotto-int. consegna serve a dare l'int partendo dall'area;
                'il secondo sotto-int., alla fine, serve a riempire la figura in base al maggiore o minore lavoro fatto
                esegui_p = memorizza(, , , , , , , , , , , True)
                esegui_s = memorizza(, , , , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, txt As Object
                    'la consegna è scritta in questo int.-consegna invece che in scarica-es(), perchè
                    'attuiamo funzioni attivazioni che non richiedono un intervento-risposta
                    testo = "Two figures that have the same area are called EQUIVALENT. Which of these figures are equivalent? Choose the correct answer."
                    txt = ""

                    prep_cons.p_cons8(testo, 110, 14, 12, 1, True, txt, 1)

                    'attivazione rettangolo con reticolato - relativo al testo sopra
                    Dim x, y, c, s, a, col_r As Object
                    ' The four grids have c × a products of 4 × 3 = 12 (GreenYellow), 6 × 3 = 18
                    ' (Cyan), 10 × 2 = 20 (Yellow) and 4 × 5 = 20 (Magenta). Only Yellow and
                    ' Magenta share a product, which matches the yellow-and-purple sentence
                    ' expected below.
                    x = 20
                    y = 120
                    s = 35
                    c = 4
                    a = 3
                    col_r = Color.GreenYellow

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(1).SendToBack()

                    x = 20
                    y = 250
                    s = 35
                    c = 6
                    a = 3
                    col_r = Color.Cyan

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(2).SendToBack()

                    x = 20
                    y = 400
                    s = 35
                    c = 10
                    a = 2
                    col_r = Color.Yellow

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(3).SendToBack()

                    x = 350
                    y = 120
                    s = 35
                    c = 4
                    a = 5
                    col_r = Color.Magenta

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(4).SendToBack()

                    'preparazione risposta multipla
                    Dim risposte, size_p As Object
                    Dim a1 As Object = "The yellow figure and the blue figure are EQUIVALENT"
                    Dim a2 As Object = "The yellow figure and the purple figure are EQUIVALENT"
                    Dim a3 As Object = "The yellow figure and the green figure are EQUIVALENT"
                    Dim a4 As Object = "The blue figure and the purple figure are EQUIVALENT"
                    c = New Integer() {400}
                    a = New Integer() {30}
                    ' Four sentences in one column: calc_posx and calc_posy get counts 4 and 1
                    ' with starts 80 and 480, and the single width 400 and height 30 apply to all.
                    x = calc_posx(80, 270, 4, 1)
                    y = calc_posy(480, 30, 4, 1)
                    risposte = New Object() {a1, a2, a3, a4}
                    size_p = 10
                    prep_cb.p_c_6(a, c, x, y, size_p, risposte)

                    'attivazione dell'intervento per inserire la risposta corretta
                    att_risp.att_risposta_c(2, True)
                End If
            ElseIf st > 1 Then
                ' Expected answer 2, "The yellow figure and the purple figure are EQUIVALENT"; the
                ' same value is used in the build branch.
                att_risp.att_risposta_c(2, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three shapes and three answer sentences, with answer 3 (green and purple) expected. The 6 ×
    ''' 6 GreenYellow grid is altered after drawing: l2_t(1) is hidden, l3_t(5) is recoloured and
    ''' six l3_t items are hidden.
    ''' </summary>
    Private Sub esercizio11()
        Dim nee As Object
        nee = ActiveStep
        If nee = 1 Then
            Dim st, esegui_p, esegui_s As Object
            st = sotto_es
            If st = 1 Then
                'il sotto-int. consegna serve a dare l'int partendo dall'area;
                'il secondo sotto-int., alla fine, serve a riempire la figura in base al maggiore o minore lavoro fatto
                esegui_p = memorizza(, , , , , , , , , , , True)
                esegui_s = memorizza(, , , , , , , , , , , , , True)
                If esegui_p = "inizio" Then
                    Dim testo, txt As Object
                    'la consegna è scritta in questo int.-consegna invece che in scarica-es(), perchè
                    'attuiamo funzioni attivazioni che non richiedono un intervento-risposta
                    testo = "Which of these figures are equivalent? Choose the correct answer."
                    txt = ""

                    prep_cons.p_cons8(testo, 110, 14, 12, 1, True, txt, 1)

                    Dim x, y, c, s, a, col_r As Object
                    x = 20
                    y = 150
                    s = 35
                    ' Products: green 6 × 6 = 36 before the items below are hidden, yellow 14 × 2
                    ' = 28 and magenta 5 × 6 = 30.
                    c = 6
                    a = 6
                    col_r = Color.GreenYellow

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(1).SendToBack()

                    'rettangolo giallo
                    l2_t(1).Visible = False
                    'triangolo rosso
                    l3_t(5).BackColor = Color.Red
                    l3_t(5).BackColor = Color.Red
                    l3_t(5).BackColor = Color.Red
                    l3_t(5).BackColor = Color.Red
                    l3_t(5).BackColor = Color.Red
                    l3_t(5).BackColor = Color.Red

                    'attivazione rettangolo con reticolato - relativo al testo sopra
                    x = 20
                    y = 400
                    s = 35
                    c = 14
                    a = 2
                    col_r = Color.Yellow

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(2).SendToBack()

                    x = 300
                    y = 150
                    s = 35
                    c = 5
                    a = 6
                    col_r = Color.Magenta

                    prep_disegno.prep_rettangolo_con_reticolo(x, y, s, c, a, col_r)
                    'portiamo il rettangolo dietro le caselle di testo e le caselle reticolo
                    l2_t(3).SendToBack()

                    'triangolo rosso e quadrato rosso
                    l3_t(5).Visible = False
                    ' The hidden l3_t indexes are 5, 6, 11, 12, 17 and 18, three pairs six apart;
                    ' they are hidden only after all three grids have been drawn.
                    l3_t(6).Visible = False
                    l3_t(11).Visible = False
                    l3_t(12).Visible = False
                    l3_t(17).Visible = False
                    l3_t(18).Visible = False

                    'preparazione risposta multipla
                    Dim risposte, size_p As Object
                    Dim a1 As Object = "The yellow figure and the purple figure are EQUIVALENT"
                    Dim a2 As Object = "The yellow figure and the green figure are EQUIVALENT"
                    Dim a3 As Object = "The green figure and the purple figure are EQUIVALENT"
                    c = New Integer() {400}
                    a = New Integer() {30}
                    ' Three sentences in one column, using the same starts and sizes as exercise
                    ' 10 with a count of 3.
                    x = calc_posx(80, 270, 3, 1)
                    y = calc_posy(480, 30, 3, 1)
                    risposte = New Object() {a1, a2, a3}
                    size_p = 10
                    prep_cb.p_c_6(a, c, x, y, size_p, risposte)

                    'attivazione dell'intervento per inserire la risposta corretta
                    att_risp.att_risposta_c(3, True)
                End If
            ElseIf st > 1 Then
                ' Expected answer 3, "The green figure and the purple figure are EQUIVALENT",
                ' repeated from the build branch.
                att_risp.att_risposta_c(3, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' prep_int gives this routine eserc(12) = 0 and sets ult_eserc to 11, yet ritorno still routes
    ''' esercx 12 here, where nothing runs.
    ''' </summary>
    Private Sub esercizio12()
        'questo esercizio non esiste
    End Sub

#End Region

#Region "funzioni_lancio_interventi"

    ''' <summary>
    ''' Visible is Boolean, so exactly one branch runs: p_schermo when rit is hidden, otherwise the
    ''' clear-and-restart path.
    ''' </summary>
    Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            'il bottone ritorno cancella gli oggetti sullo schermo quando viene premuto
            'e lancia l'evento Click per richiamare la consegna dell'intervento d'inizio
            n_intervento = 0
            ' n_intervento is zeroed before clearing; ritorno then rebuilds the exercise numbered
            ' by the current esercx, and that routine reads ActiveStep and sotto_es as they stand.
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' eserc(n) equals the number of ActiveStep values exercise n handles: 1 for 01 to 04, 10 and
    ''' 11, 2 for 05 to 08 with their stages 1 and 2, 4 for 09 and 0 for the empty 12.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 2
        eserc(9) = 4
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 0
        ' ult_eserc is also the base of the remaining count shown by ritorno, computed as 11 minus
        ' esercx.
        ult_eserc = 11
        esercx = 1
        ActiveStep = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberOfItems = 0
        ' prep_intervento runs last, after every counter above has been set back to its start.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        'chiama il sottoprogramma che, secondo il valore di esercx, invia alla funzione di svolgimento di uno dei vari
        'tipi di esercizi
        ritorno()
    End Sub

    ''' <summary>
    ''' Shows ult_eserc − esercx in MainForm.conta_es, for example 11 − 1 = 10 at the first exercise
    ''' and 0 at the eleventh, then calls the routine numbered esercx; values outside 1 to 12 call
    ''' nothing.
    ''' </summary>
    Private Sub ritorno()
        Dim x As Object

        ' The numeric difference is converted to text for the Text property through late binding.
        MainForm.conta_es.Text = ult_eserc - esercx

        'definiamo le procedure o le funzioni che scegliamo di assegnare alla variabile "esercx"
        'dipendentemente dal numero- diversa formulazione dello stesso esercizio
        x = esercx
        ' Each esercizio routine reads ActiveStep and sotto_es itself, so only esercx is tested
        ' here.
        If x = 1 Then
            esercizio01()
        ElseIf x = 2 Then
            esercizio02()
        ElseIf x = 3 Then
            esercizio03()
        ElseIf x = 4 Then
            esercizio04()
        ElseIf x = 5 Then
            esercizio05()
        ElseIf x = 6 Then
            esercizio06()
        ElseIf x = 7 Then
            esercizio07()
        ElseIf x = 8 Then
            esercizio08()
        ElseIf x = 9 Then
            esercizio09()
        ElseIf x = 10 Then
            esercizio10()
        ElseIf x = 11 Then
            esercizio11()
        ElseIf x = 12 Then
            esercizio12()
        End If
    End Sub

#End Region

End Module
