' Sets the program to the introduction step, runs the control loaders one after another in a fixed
' order, and only then calls comincia, so every loader has finished before comincia starts.
Partial Module entrata
    Sub partenza()
        ' ritorno routes -1 to IntroStep.ritorno_int, so a call to ritorno right after startup
        ' goes to the introduction step.
        n_intervento = -1
        carica_ct.carica_80button()
        carica_lt.carica_70label()
        carica_l1_t.carica_label1()
        carica_l2_t.carica_30label2()
        carica_l3_t.carica_label3()
        carica_tt.carica_30textbox()
        carica_t1_t.carica_10textbox1()
        carica_pt.carica_50picturebox()
        carica_p1_t.carica_10picturebox1()
        carica_p2_t.carica_10picturebox2()
        carica_p3_t.carica_picturebox3()
        carica_pat.carica_10panel()
        carica_mag_imm_picturebox.carica_mag_imm()
        carica_sch_ar_picturebox.carica_sch_ar()
        carica_op_t.carica_40_label_op()
        carica_lin_t.carica_10lin()
        carica_elliss_t.carica_10elliss()
        carica_st.carica_20s()
        carica_s1_t.carica_20s1()
        carica_t1_t.carica_10textbox1()
        carica_t2_t.carica_textbox2()
        carica_t3_t.carica_textbox3()
        carica_t4_t.carica_textbox4()
        carica_t5_t.carica_textbox5()
        carica_t6_t.carica_textbox6()
        carica_t7_t.carica_textbox7()
        carica_t8_t.carica_textbox8()
        '-------------------------------------
        comincia()
        '-------------------------------------
    End Sub
End Module
