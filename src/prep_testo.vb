''' <summary>
''' The short explanations of how each kind of answer is given, passed to the instruction
''' procedures beside the instruction itself.
''' </summary>
Public Module prep_testo
    ''' <summary>
    ''' Each explanation stays Nothing until prep_testi runs, so prep_testi must run before any
    ''' instruction procedure reads these fields.
    ''' </summary>
    Public spieg_abaco, spieg_ass, spieg_cerchi_sett, spieg_ingr_rettangolo_ok, spieg_operaz,
        spieg_ricopri_superf_ok, spieg_rotaz_pol_reg_ret_ok, spieg_scrivi, spieg_scrivi_etich_mezzo_t,
        spieg_scrivi_tab_mezzo_t_6, spieg_scrivi_tab_t_3, spieg_segmento_ok, spieg_spost_im,
        spieg_trasl_pol_reg_ret_ok As String

    ''' <summary>
    ''' Gives a text to all fourteen fields. Calling it again only reassigns the same texts.
    ''' </summary>
    Sub prep_testi()
        spieg_scrivi = "Press the right keys: every typing error is recorded, and the writing goes on only when the right character is pressed. When a card is complete, press 'Enter' to go to the next one."
        ' This line must come after the line above it, because it copies the value spieg_scrivi
        ' has at that moment. Placed earlier, it would copy Nothing. A later change to
        ' spieg_scrivi does not reach this field.
        spieg_scrivi_tab_t_3 = spieg_scrivi
        spieg_scrivi_tab_mezzo_t_6 = "Type the missing value in place of the dots, then press 'Enter'. Every typing error is recorded."
        spieg_scrivi_etich_mezzo_t = "Complete the answer by typing the right characters, then press 'Enter'. Every typing error is recorded."
        ' The advice to press '.' on the digit before the point matches the p_operaz cells, where
        ' a symbol such as "6." puts a digit and its point in one square.
        spieg_operaz = "Type the digits one at a time in the square shown by the red cursor: it moves on by itself. Write results from the units leftwards; keep carries and borrows in mind, do not write them. When the cursor stops on an empty place, type a dash (-). To put the decimal point, press '.' when the cursor is on the digit before it. Every typing error is recorded."
        ' The limit of 9 beads is only stated here; nothing in this module enforces it.
        spieg_abaco = "Click a rod to add a bead, right-click it to take one away (at most 9 beads on a rod). When the abacus shows the number, press 'Enter'."
        spieg_ass = "Click a card in the left column, then the card in the right column that goes with it."
        spieg_cerchi_sett = "Click the slices of the circles to colour them, click again to clear one. Press 'OK' or 'Enter' when done."
        spieg_ingr_rettangolo_ok = "Use the arrow keys: right and left add or take away a column, down and up add or take away a row. Then press 'Enter'."
        spieg_ricopri_superf_ok = "Click each square of the surface to cover it with a square decimetre; click it again to take it away. When the whole surface is covered, press 'Enter'."
        spieg_segmento_ok = "Click the start and then the end of the segment, from left to right, then press 'OK'. Press the Spacebar to start again."
        spieg_spost_im = "Drag each chosen picture inside the red set, then press 'Enter'."
        spieg_trasl_pol_reg_ret_ok = "Move the figure with the arrow keys, one square at a time, then press 'Enter'."
        spieg_rotaz_pol_reg_ret_ok = "Turn the figure with the arrow keys: the right arrow turns it clockwise, the left arrow counterclockwise, a few degrees at each press; then press 'Enter'."
    End Sub
End Module
