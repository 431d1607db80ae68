''' <summary>
''' Holds the program's shared state as public module fields: lesson and exercise progress, the
''' Scale and FontScale factors, named colours, drawing parameters, and fixed pools of buttons,
''' labels, text boxes, picture boxes and panels that the prep_ and att_ routines draw from.
''' </summary>
Module variabili_public
    'stato dell'intervento
    Public n_intervento, n_identificativo_vero As Object
    Public eserc(20) As Object
    Public esercx, ult_eserc, CurrentExercise, sotto_es, sotto_sotto_es, NumberCount As Object
    Public contenuto(60) As Object

    'rapporti e costanti
    Public Scale, FontScale As Single
    Public rst, RPV, pigreco As Object

    'colori
    Public nero, blu, verde, ciano, rosso, magenta, giallo_scuro, grigio_chiaro, grigio_scuro, azzurro, verde_chiaro, ciano_chiaro, rosso_chiaro, magenta_chiaro, giallo_chiaro, bianco As Object
    Public verde1, verde2, rosa, rosa1, azzurro1, azzurro2, viola1, viola, giallo1, arancio As Object

    'disegno
    Public CLICCX(99), CLICCY(99) As Object
    Public N_PUNTI, Cont1, cont2, LoopIndex, MIA_BITMAP, num As Object
    Public POL_REG_CX, POL_REG_CY, POL_REG_COLOR_A, POL_REG_COLOR_B, POL_REG_SPESS, POL_REG_RAGGIO, POL_REG_LATI, POL_REG_ORIENT As Object
    Public RETICOLO_X, RETICOLO_Y, RETICOLO_LARG_C, RETICOLO_ALT_C, RETICOLO_RIG, RETICOLO_COL, RETICOLO_COLOR, RETICOLO_SPESS, RETICOLO_CAR, RETICOLO_COLOR_NUMERI As Object

    'controlli
    Public ct(80) As Button
    Public lt(70), l1_t(44), SetTwoLabels(40), l3_t(300), op_t(130) As Label
    ''' <summary>
    ''' Each bound is the highest index, so t7_t(32) holds 33 boxes, numbered 0 to 32.
    ''' </summary>
    Public TableData(30), t1_t(10), t2_t(10), t3_t(10), t4_t(40), t5_t(10), t6_t(10), t7_t(32), t8_t(12) As TextBox
    Public pt(200), p1_t(10), p2_t(10), p3_t(10), LineLabels(40), mag_imm_picturebox(510), sch_ar, elliss_t(10), st(20), s1_t(20) As PictureBox
    Public pat(10) As Panel
End Module
