''' <summary>
''' Sets up six Cartesian-graph exercises on the main form and sends control to the current one.
''' prep_int sets the shared state (eserc flags, ult_eserc, esercx, CurrentExercise, sotto_es) and
''' then calls prep_intervento. ritorno updates the conta_es counter and dispatches on esercx to one
''' esercizioNN routine. Each populated routine acts only when CurrentExercise is 1. On sub-step 1,
''' once Game.memorizza reports "inizio", it writes the prompt, draws a sheet, plots a graph through
''' prep_graf.p_graf_cart, and then sets up either an answer table or the expected points of a
''' polyline. inizio either clears through Game.scarica_tutto and re-enters ritorno, or calls
''' p_schermo, depending on whether ResultPanel is visible.
''' </summary>
Module ExerciseRunner4
    ''' <summary>
    ''' Builds the temperature-graph reading task in a fixed order: caption, LightSeaGreen sheet of
    ''' 350 by 560 at (0,100), repaint, red line graph over seven hour labels, three question
    ''' labels, then the table of expected answers. esercizio02 repeats this sequence with other
    ''' data, so a change to the layout here usually needs the same change there.
    ''' </summary>
    Private Sub esercizio01()
        ' All locals are declared Object, so the string comparison on vet_ris and the array
        ' literals below are resolved late-bound at run time rather than checked at compile time.
        Dim vet_ris As Object
        Dim vet_ris2 As Object
        Dim b_caption As Object
        Dim b_colore As Object
        Dim larg As Object
        Dim alt As Object
        Dim pos_x As Object
        Dim pos_y As Object
        Dim colore_f As Object
        Dim b_vis As Object
        Dim passo_x As Object
        Dim valori As Object
        Dim expor As Object
        Dim offx As Object
        Dim ys As Object
        Dim ndiv As Object
        Dim passo_y As Object
        Dim val_min As Object
        Dim incr As Object
        Dim marg As Object
        Dim col_linea As Object
        Dim col_assi As Object
        Dim etichette As Object
        Dim larg_1 As Object
        Dim dimen As Object
        Dim posiz As Object
        Dim vet_t As Object
        Dim num_elem_x_riga As Object
        Dim vet_col As Object
        Dim vet_num_col_x_riga As Object
        Dim vet_col_caption As Object

        ' Only CurrentExercise 1 is handled. prep_int sets it to 1, and any other value leaves
        ' this routine without drawing anything.
        If CurrentExercise = 1 Then

            ' sotto_es 1 runs the initial setup and any value above 1 takes the second branch. A
            ' value of 0 or below matches neither case and does nothing.
            Select Case sotto_es
                Case 1
                    ' The two Game.memorizza calls pass Nothing everywhere except for one True
                    ' flag, which is in the 12th position here and the 14th in the next call.
                    ' Their results land in vet_ris and vet_ris2.
                    vet_ris = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    vet_ris2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' The whole drawing block runs only when the first status is exactly the
                    ' string "inizio". Any other value means this sub-step draws nothing.
                    If vet_ris = "inizio" Then
                        b_caption = "Ieri Luca ha preso l'influenza e la mamma, ogni due ore, ha misurato la febbre riportando i dati su questo grafico che si chiama 'grafico cartesiano'. Dopo aver osservato bene il grafico rispondi alle domande."
                        ' Exercises 01 and 02, which end with an answer table, take their caption
                        ' colour from spieg_scrivi_tab_t_3. Exercises 03–06, which end with
                        ' polyline points, use spieg_linea_spezz.
                        b_colore = spieg_scrivi_tab_t_3
                        ' esercizio02 uses the same p_cons8 arguments. Exercises 03–06 pass 110
                        ' and 0 in the second and fifth positions instead of 100 and 9.
                        p_cons8(b_caption, 100, 12, 12, 9, True, b_colore, 1)
                        larg = 350
                        alt = 560
                        pos_x = 0
                        pos_y = 100
                        colore_f = Color.LightSeaGreen
                        b_vis = True
                        p_foglio_dis_6(larg, alt, pos_x, pos_y, colore_f, b_vis)
                        ' Control.Refresh invalidates SourceControl and repaints it immediately,
                        ' so the sheet from p_foglio_dis_6 is on screen before p_graf_cart runs.
                        My.Forms.MainForm.SourceControl.Refresh()
                        passo_x = 70
                        expor = 3
                        ' There are seven values, one per label in etichette. Read each as a count
                        ' of incr steps above val_min: 2 gives 36 + 2 × 0.5 = 37 at 10.00, 8 gives
                        ' 40 at 18.00, and 4 gives 38 at 22.00. These are exactly the answers
                        ' stored in vet_t.
                        valori = {2, 3, 4, 6, 8, 6, 4}
                        offx = 40
                        ys = 300
                        ' Eight steps of 0.5 above 36 reach 40, which is the value for the largest
                        ' entry (8) in valori. Eight steps of passo_y 30 span 240 units above ys
                        ' 300.
                        ndiv = 8
                        passo_y = 30
                        val_min = 36
                        incr = 0.5
                        marg = 10
                        col_linea = Color.Red
                        col_assi = Color.Black
                        ' etichette must stay the same length as valori here, because each value
                        ' is paired with one hour label.
                        etichette = {"10.00", "12.00", "14.00", "16.00", "18.00", "20.00", "22.00"}
                        larg_1 = 10
                        ' Every exercise in this module calls p_graf_cart with the same argument
                        ' order. Only the values differ: step sizes, baseline ys, offset offx,
                        ' scale (val_min, incr, ndiv) and colours.
                        prep_graf.p_graf_cart(passo_x, valori, expor, offx, ys, col_linea, col_assi, etichette, ndiv, passo_y, val_min, larg_1, marg, incr)
                        Dim dimen_t As Object
                        Dim col_t_str As Object
                        Dim col_posx_t As Object
                        Dim col_posy_t As Object
                        Dim col_t_col As Object
                        ' dimen and posiz are one-element arrays, and p_t_7 receives them together
                        ' with the three question strings.
                        dimen = {558}
                        posiz = {30}
                        ' Game.calc_posx and Game.calc_posy compute the label positions.
                        ' esercizio02 passes identical arguments, so both exercises place their
                        ' three questions in the same spots.
                        col_posx_t = Game.calc_posx(2, 68, 3, 1)
                        col_posy_t = Game.calc_posy(480, 35, 3, 1)
                        col_t_col = {Color.Yellow}
                        ' The three questions ask for the readings at 10.00, 18.00 and 22.00.
                        ' Their order must match the answers in vet_t.
                        col_t_str = {"Quanti gradi era la temperatura del corpo di Luca alle ore 10.00? ..", "Quanti gradi era la temperatura del corpo di Luca alle ore 18.00? ..", "Quanti gradi era la temperatura del corpo di Luca alle ore 22.00?    .."}
                        dimen_t = 12
                        p_t_7(posiz, dimen, col_posx_t, col_posy_t, col_t_str, dimen_t, col_t_col)
                        ' Expected answers as strings, in question order, matching the worked
                        ' values on valori above: 37, 40 and 38.
                        vet_t = {"37", "40", "38"}
                        num_elem_x_riga = {1, 2, 3}
                        ' The column setting comes from the shared TableData value instead of a
                        ' local array, so every exercise using it shares the same table setup.
                        vet_col = TableData
                        vet_col_caption = {"", "", ""}
                        vet_num_col_x_riga = {2, 2, 2, 2}
                        att_scrivi_tab_mezzo_t_6(vet_t, num_elem_x_riga, vet_col, vet_col_caption, vet_num_col_x_riga, True)
                    End If
                ' On any later sub-step the answer routine is called with zero in every argument
                ' instead of the setup values.
                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Same layout and call sequence as esercizio01, but with the school-pupils graph over the
    ''' years 1994–2000. Only the data, scale, labels, questions and answers differ.
    ''' </summary>
    Private Sub esercizio02()
        Dim vet_ris As Object
        Dim vet_ris2 As Object
        Dim b_caption As Object
        Dim b_colore As Object
        Dim larg As Object
        Dim alt As Object
        Dim pos_x As Object
        Dim pos_y As Object
        Dim colore_f As Object
        Dim b_vis As Object
        Dim passo_x As Object
        Dim valori As Object
        Dim expor As Object
        Dim offx As Object
        Dim ys As Object
        Dim ndiv As Object
        Dim passo_y As Object
        Dim val_min As Object
        Dim incr As Object
        Dim marg As Object
        Dim col_linea As Object
        Dim col_assi As Object
        Dim etichette As Object
        Dim larg_1 As Object
        Dim dimen As Object
        Dim posiz As Object
        Dim vet_t As Object
        Dim num_elem_x_riga As Object
        Dim vet_col As Object
        Dim vet_num_col_x_riga As Object
        Dim vet_col_caption As Object

        If CurrentExercise = 1 Then

            Select Case sotto_es
                Case 1
                    vet_ris = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    vet_ris2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If vet_ris = "inizio" Then
                        b_caption = "Luca è andato a consultare l'archivio per sapere quanti alunni hanno frequentato la sua stessa scuola negli ultimi 7 anni ed ha riportando i dati su questo grafico cartesiano. Dopo aver osservato bene il grafico rispondi alle domande."
                        b_colore = spieg_scrivi_tab_t_3
                        p_cons8(b_caption, 100, 12, 12, 9, True, b_colore, 1)
                        larg = 350
                        alt = 560
                        pos_x = 0
                        pos_y = 100
                        colore_f = Color.LightSeaGreen
                        b_vis = True
                        p_foglio_dis_6(larg, alt, pos_x, pos_y, colore_f, b_vis)
                        My.Forms.MainForm.SourceControl.Refresh()
                        passo_x = 70
                        expor = 3
                        ' With val_min 200 and incr 10, each entry counts tens above 200. 8 gives
                        ' 280 in 1994, 0 gives 200 in 1999, and 5 gives 250 in 2000, which matches
                        ' vet_t.
                        valori = {8, 7, 5, 2, 3, 0, 5}
                        offx = 40
                        ys = 300
                        ndiv = 8
                        passo_y = 30
                        ' Changing val_min or incr here changes what every entry of valori means,
                        ' so vet_t must be recomputed to match.
                        val_min = 200
                        incr = 10
                        marg = 10
                        col_linea = Color.Red
                        col_assi = Color.Black
                        etichette = {"1994", "1995", "1996", "1997", "1998", "1999", "2000"}
                        larg_1 = 10
                        prep_graf.p_graf_cart(passo_x, valori, expor, offx, ys, col_linea, col_assi, etichette, ndiv, passo_y, val_min, larg_1, marg, incr)
                        Dim dimen_t As Object
                        Dim col_t_str As Object
                        Dim col_posx_t As Object
                        Dim col_posy_t As Object
                        Dim col_t_col As Object
                        dimen = {558}
                        posiz = {30}
                        col_posx_t = Game.calc_posx(2, 68, 3, 1)
                        col_posy_t = Game.calc_posy(480, 35, 3, 1)
                        col_t_col = {Color.Yellow}
                        ' The questions ask about 1994, 1999 and 2000, which are indexes 0, 5 and
                        ' 6 of valori and etichette.
                        col_t_str = {"Quanti erano gli alunni della scuola nel 1994? ..", "Quanti erano gli alunni della scuola nel 1999? ..", "Quanti erano gli alunni della scuola nel 2000?    .."}
                        dimen_t = 12
                        p_t_7(posiz, dimen, col_posx_t, col_posy_t, col_t_str, dimen_t, col_t_col)
                        ' Answers in question order, derived from valori as shown above.
                        vet_t = {"280", "200", "250"}
                        num_elem_x_riga = {1, 2, 3}
                        vet_col = TableData
                        vet_col_caption = {"", "", ""}
                        vet_num_col_x_riga = {2, 2, 2}
                        att_scrivi_tab_mezzo_t_6(vet_t, num_elem_x_riga, vet_col, vet_col_caption, vet_num_col_x_riga, True)
                    End If
                ' Later sub-steps call the answer routine with all zeros, as in esercizio01.
                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Shows the temperature graph with the 22.00 reading missing and registers the two end points
    ''' of the segment the student must draw. The expected pixel coordinates are computed from the
    ''' same offx, ys, passo_x and passo_y used for the graph, so changing those moves the expected
    ''' points along with it.
    ''' </summary>
    Private Sub esercizio03()
        Dim vet_ris As Object
        Dim vet_ris2 As Object
        Dim b_caption As Object
        Dim b_colore As Object
        Dim larg As Object
        Dim alt As Object
        Dim pos_x As Object
        Dim pos_y As Object
        Dim colore_f As Object
        Dim b_vis As Object
        Dim passo_x As Object
        Dim valori As Object
        Dim expor As Object
        Dim offx As Object
        Dim ys As Object
        Dim ndiv As Object
        Dim passo_y As Object
        Dim val_min As Object
        Dim incr As Object
        Dim marg As Object
        Dim col_linea As Object
        Dim col_assi As Object
        Dim etichette As Object
        Dim larg_1 As Object
        Dim dxx As Object
        Dim ddy As Object
        Dim ddx1 As Object
        Dim ncolori As Object
        Dim colori As Object
        Dim bspess As Object
        Dim OKx As Object

        ' px and py are Object, so the coordinate arithmetic below is evaluated late-bound on
        ' boxed Integers.
        Dim px1 As Object
        Dim px2 As Object
        Dim py1 As Object
        Dim py2 As Object

        If CurrentExercise = 1 Then

            Select Case sotto_es
                Case 1
                    vet_ris = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    vet_ris2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If vet_ris = "inizio" Then
                        b_caption = "Questo è  il grafico della temperatura corporea di Marco, ma il dato della temperatura che si riferisce alle ore 22 manca; inseriscilo tu sapendo che la temperatura era di 36,5 gradi e traccia il pezzo di linea mancante (leggi le spiegazioni a fianco)."
                        b_colore = spieg_linea_spezz
                        p_cons8(b_caption, 110, 12, 12, 0, True, b_colore, 1)
                        larg = 400
                        alt = 560
                        pos_x = 0
                        pos_y = 110
                        colore_f = Color.Yellow
                        b_vis = True
                        p_foglio_dis_6(larg, alt, pos_x, pos_y, colore_f, b_vis)
                        My.Forms.MainForm.SourceControl.Refresh()
                        passo_x = 70
                        expor = 2
                        ' Only six values are given for seven labels, so the graph stops at 20.00
                        ' and the 22.00 point is left for the student.
                        valori = {4, 6, 7, 6, 4, 3}
                        offx = 40
                        ys = 300
                        ndiv = 8
                        passo_y = 30
                        val_min = 36
                        incr = 0.5
                        marg = 10
                        col_linea = Color.Green
                        col_assi = Color.Green
                        etichette = {"10.00", "12.00", "14.00", "16.00", "18.00", "20.00", "22.00"}
                        larg_1 = 10
                        prep_graf.p_graf_cart(passo_x, valori, expor, offx, ys, col_linea, col_assi, etichette, ndiv, passo_y, val_min, larg_1, marg, incr)

                        ' x for column k is offx + passo_x × k. Column 5 (20.00) gives 40 + 350 =
                        ' 390, and column 6 (22.00) gives 460.
                        px1 = offx + (passo_x * 5)
                        px2 = offx + (passo_x * 6)
                        ' y is ys minus passo_y per step. py1 = 300 − 90 = 210 is level 3 (36 +
                        ' 1.5 = 37.5), the last plotted reading. py2 = 300 − 30 = 270 is level 1,
                        ' the 36.5 degrees stated in the caption.
                        py1 = ys - (passo_y * 3)
                        py2 = ys - (passo_y * 1)
                        ' dxx and ddy are parallel arrays, and point i is (dxx(i), ddy(i)). Their
                        ' order follows the line from left to right.
                        dxx = {px1, px2}
                        ddy = {py1, py2}
                        ' ddx1, expor, ncolori, colori, bspess and OKx hold the same values in
                        ' exercises 03–06. Only dxx and ddy change from one exercise to the next.
                        ddx1 = 5
                        expor = 2
                        ncolori = 1
                        colori = Color.Black
                        bspess = True
                        OKx = True
                        attiva_disegno.att_linea_spezz_val_punti_clicc_ok(dxx, ddy, ddx1, expor, ncolori, colori, bspess, OKx)

                    End If
                ' On later sub-steps the polyline routine is called with zeros, here without the
                ' attiva_disegno qualifier that the setup call uses.
                Case Is > 1
                    att_linea_spezz_val_punti_clicc_ok(0, 0, 0, 0, 0, 0, 0, 0)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Shows the pupils graph for 1994–1998 and registers three points covering the missing 1999
    ''' and 2000 part of the line, starting from the last plotted year.
    ''' </summary>
    Private Sub esercizio04()
        Dim vet_ris As Object
        Dim vet_ris2 As Object
        Dim b_caption As Object
        Dim b_colore As Object
        Dim larg As Object
        Dim alt As Object
        Dim pos_x As Object
        Dim pos_y As Object
        Dim colore_f As Object
        Dim b_vis As Object
        Dim passo_x As Object
        Dim valori As Object
        Dim expor As Object
        Dim offx As Object
        Dim ys As Object
        Dim ndiv As Object
        Dim passo_y As Object
        Dim val_min As Object
        Dim incr As Object
        Dim marg As Object
        Dim col_linea As Object
        Dim col_assi As Object
        Dim etichette As Object
        Dim larg_1 As Object
        Dim dxx As Object
        Dim ddy As Object
        Dim ddx1 As Object
        Dim ncolori As Object
        Dim colori As Object
        Dim bspess As Object
        Dim OKx As Object

        Dim px1 As Object
        Dim px2 As Object
        Dim px3 As Object
        Dim py1 As Object
        Dim py2 As Object
        Dim py3 As Object

        If CurrentExercise = 1 Then

            Select Case sotto_es
                Case 1
                    vet_ris = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    vet_ris2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If vet_ris = "inizio" Then
                        b_caption = "Questo è  il grafico degli alunni iscritti alla scuola di Marco dall'anno 1994 al 2000. Sapendo che nel 1999 gli alunni erano 270 e nel 2000 erano 250 completa il grafico tracciando il pezzo di linea mancante."
                        b_colore = spieg_linea_spezz
                        p_cons8(b_caption, 110, 12, 12, 0, True, b_colore, 1)
                        larg = 400
                        alt = 560
                        pos_x = 0
                        pos_y = 110
                        colore_f = Color.Yellow
                        b_vis = True
                        p_foglio_dis_6(larg, alt, pos_x, pos_y, colore_f, b_vis)
                        My.Forms.MainForm.SourceControl.Refresh()
                        passo_x = 70
                        expor = 2
                        ' Five values cover 1994–1998, leaving the labels 1999 and 2000 without
                        ' data.
                        valori = {6, 7, 5, 2, 4}
                        offx = 40
                        ys = 300
                        ndiv = 8
                        passo_y = 30
                        val_min = 200
                        incr = 10
                        marg = 10
                        col_linea = Color.Green
                        col_assi = Color.Green
                        etichette = {"1994", "1995", "1996", "1997", "1998", "1999", "2000"}
                        larg_1 = 10
                        prep_graf.p_graf_cart(passo_x, valori, expor, offx, ys, col_linea, col_assi, etichette, ndiv, passo_y, val_min, larg_1, marg, incr)

                        ' Columns 4, 5 and 6 give x = 40 + 70 × k, that is 320, 390 and 460.
                        px1 = offx + (passo_x * 4)
                        px2 = offx + (passo_x * 5)
                        px3 = offx + (passo_x * 6)
                        ' Levels are (pupils − 200) / 10. 1998 is 4, so 300 − 120 = 180. 1999 is
                        ' 270 pupils, level 7, so 300 − 210 = 90. 2000 is 250 pupils, level 5, so
                        ' 300 − 150 = 150.
                        py1 = ys - (passo_y * 4)
                        py2 = ys - (passo_y * 7)
                        py3 = ys - (passo_y * 5)
                        dxx = {px1, px2, px3}
                        ddy = {py1, py2, py3}
                        ddx1 = 5
                        expor = 2
                        ncolori = 1
                        colori = Color.Black
                        bspess = True
                        OKx = True
                        attiva_disegno.att_linea_spezz_val_punti_clicc_ok(dxx, ddy, ddx1, expor, ncolori, colori, bspess, OKx)

                    End If
                Case Is > 1
                    att_linea_spezz_val_punti_clicc_ok(0, 0, 0, 0, 0, 0, 0, 0)

            End Select
        End If

    End Sub
    ''' <summary>
    ''' Draws an empty hour-axis graph and prints the seven air-temperature readings as text below
    ''' it. It then registers all seven points of the expected line, so the student must plot the
    ''' whole polyline from the listed data.
    ''' </summary>
    Private Sub esercizio05()
        Dim vet_ris As Object
        Dim vet_ris2 As Object
        Dim b_caption As Object
        Dim b_colore As Object
        Dim larg As Object
        Dim alt As Object
        Dim pos_x As Object
        Dim pos_y As Object
        Dim colore_f As Object
        Dim b_vis As Object
        Dim passo_x As Object
        Dim valori As Object
        Dim expor As Object
        Dim offx As Object
        Dim ys As Object
        Dim ndiv As Object
        Dim passo_y As Object
        Dim val_min As Object
        Dim incr As Object
        Dim marg As Object
        Dim col_linea As Object
        Dim col_assi As Object
        Dim etichette As Object
        Dim larg_1 As Object
        Dim dxx As Object
        Dim ddy As Object
        Dim ddx1 As Object
        Dim ncolori As Object
        Dim colori As Object
        Dim bspess As Object
        Dim OKx As Object

        If CurrentExercise = 1 Then

            Select Case sotto_es
                Case 1
                    vet_ris = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    vet_ris2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If vet_ris = "inizio" Then
                        b_caption = "Paolo ha misurato nelle diverse ore della giornata la temperatura dell'aria e i dati  raccolti sono quelli che vedi scritti in basso, sotto il grafico. Rappresenta questi dati sul grafico cartesiano tracciando la linea che li unisce."
                        b_colore = spieg_linea_spezz
                        p_cons8(b_caption, 110, 12, 12, 0, True, b_colore, 1)
                        larg = 320
                        alt = 560
                        pos_x = 0
                        pos_y = 110
                        colore_f = Color.Yellow
                        b_vis = True
                        p_foglio_dis_6(larg, alt, pos_x, pos_y, colore_f, b_vis)
                        My.Forms.MainForm.SourceControl.Refresh()

                        passo_x = 70
                        expor = 2
                        ' Unlike exercises 01–04, valori holds the single entry -1 instead of one
                        ' value per label, and the data appears only in the captions below.
                        valori = {-1}
                        offx = 40
                        ys = 280
                        ' The scale uses 1-degree steps from 16, with passo_y 18 per step.
                        ' Fourteen steps reach 30, above the highest listed reading of 26.
                        ndiv = 14
                        passo_y = 18
                        val_min = 16
                        incr = 1
                        marg = 10
                        col_linea = Color.Green
                        col_assi = Color.Green
                        etichette = {"10.00", "12.00", "14.00", "16.00", "18.00", "20.00", "22.00"}
                        larg_1 = 10
                        prep_graf.p_graf_cart(passo_x, valori, expor, offx, ys, col_linea, col_assi, etichette, ndiv, passo_y, val_min, larg_1, marg, incr)

                        Dim col_t_cap As Object
                        Dim posiz_t As Object
                        Dim col_t_col As Object
                        Dim col_posx_t As Object
                        Dim col_posy_t As Object
                        Dim testiere As Object
                        Dim col_testiere_caratteri As Object
                        Dim ncaratteri_max As Object
                        Dim riga_mezza As Object
                        Dim testiere_col_testiere As Object
                        posiz_t = {30}
                        testiere = {280}
                        ' There are eight caption entries: seven readings plus a trailing empty
                        ' string.
                        col_t_cap = New Object() {"ore 10.00 = 18 gradi", "ore 12.00 = 20 gradi", "ore 14.00 = 23 gradi", "ore 16.00 = 26 gradi", "ore 18.00 = 25 gradi", "ore 20.00 = 23 gradi", "ore 22.00 = 20 gradi", ""}
                        col_posx_t = Game.calc_posx(5, 280, 4, 2)
                        col_posy_t = Game.calc_posy(440, 30, 4, 2)
                        ' The font size scales with FontScale. For example, FontScale 1.5 gives 12
                        ' × 1.5 = 18 points, and CSng converts the product to Single for the Font
                        ' constructor.
                        col_testiere_caratteri = {New Font("courier new", CSng(12 * FontScale), FontStyle.Bold)}
                        ncaratteri_max = {1}
                        ' New Integer(0) {} creates a one-element array (upper bound 0) whose
                        ' single element is 0.
                        riga_mezza = New Integer(0) {}
                        col_t_col = {Color.Black}
                        testiere_col_testiere = {Color.Transparent}
                        p_l1_11(posiz_t, testiere, col_t_cap, col_posx_t, col_posy_t, col_testiere_caratteri, ncaratteri_max, riga_mezza, col_t_col, testiere_col_testiere)

                        Dim px1 As Object
                        Dim py1 As Object
                        Dim px2 As Object
                        Dim py2 As Object
                        Dim px3 As Object
                        Dim py3 As Object
                        Dim px4 As Object
                        Dim py4 As Object
                        Dim px5 As Object
                        Dim py5 As Object
                        Dim px6 As Object
                        Dim py6 As Object
                        Dim px7 As Object
                        Dim py7 As Object
                        ' Columns 0–6 give x = 40, 110, 180, 250, 320, 390 and 460, one for each
                        ' hour label.
                        px1 = offx + (passo_x * 0)
                        px2 = offx + (passo_x * 1)
                        px3 = offx + (passo_x * 2)
                        px4 = offx + (passo_x * 3)
                        px5 = offx + (passo_x * 4)
                        px6 = offx + (passo_x * 5)
                        px7 = offx + (passo_x * 6)
                        ' Each level is reading − 16. 18 gives 2, so 280 − 36 = 244. 26 gives 10,
                        ' so 280 − 180 = 100. 20 gives 4 at both 12.00 and 22.00.
                        py1 = ys - (passo_y * 2)
                        py2 = ys - (passo_y * 4)
                        py3 = ys - (passo_y * 7)
                        py4 = ys - (passo_y * 10)
                        py5 = ys - (passo_y * 9)
                        py6 = ys - (passo_y * 7)
                        py7 = ys - (passo_y * 4)
                        ddx1 = 5
                        dxx = {px1, px2, px3, px4, px5, px6, px7}
                        ddy = {py1, py2, py3, py4, py5, py6, py7}
                        expor = 2
                        ncolori = 1
                        colori = Color.Black
                        bspess = True
                        OKx = True
                        attiva_disegno.att_linea_spezz_val_punti_clicc_ok(dxx, ddy, ddx1, expor, ncolori, colori, bspess, OKx)

                    End If
                Case Is > 1
                    ' Later sub-steps call the polyline routine with zeros in every argument.
                    attiva_disegno.att_linea_spezz_val_punti_clicc_ok(0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Same flow as esercizio05 for the births per year from 1995 to 2000: empty graph, six
    ''' readings as text, and six expected points derived from the graph parameters.
    ''' </summary>
    Private Sub esercizio06()
        Dim vet_ris As Object
        Dim vet_ris2 As Object
        Dim b_caption As Object
        Dim b_colore As Object
        Dim larg As Object
        Dim alt As Object
        Dim pos_x As Object
        Dim pos_y As Object
        Dim colore_f As Object
        Dim b_vis As Object
        Dim passo_x As Object
        Dim valori As Object
        Dim expor As Object
        Dim offx As Object
        Dim ys As Object
        Dim ndiv As Object
        Dim passo_y As Object
        Dim val_min As Object
        Dim incr As Object
        Dim marg As Object
        Dim col_linea As Object
        Dim col_assi As Object
        Dim etichette As Object
        Dim larg_1 As Object
        Dim dxx As Object
        Dim ddy As Object
        Dim ddx1 As Object
        Dim ncolori As Object
        Dim colori As Object
        Dim bspess As Object
        Dim OKx As Object

        If CurrentExercise = 1 Then

            Select Case sotto_es
                Case 1
                    vet_ris = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    vet_ris2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                    If vet_ris = "inizio" Then
                        b_caption = "Elisa ha fatto un'indagine su i bambini che sono nati al suo paese dal 1995 al 2000 e i dati  raccolti sono quelli che vedi scritti in basso, sotto il grafico. Rappresenta questi dati sul grafico cartesiano tracciando la linea che li unisce."
                        b_colore = spieg_linea_spezz
                        p_cons8(b_caption, 110, 12, 12, 0, True, b_colore, 1)
                        larg = 380
                        alt = 560
                        pos_x = 0
                        pos_y = 110
                        colore_f = Color.Yellow
                        b_vis = True
                        p_foglio_dis_6(larg, alt, pos_x, pos_y, colore_f, b_vis)
                        My.Forms.MainForm.SourceControl.Refresh()

                        ' passo_x is 80 here, with six year labels. ys 350 and passo_y 22 set the
                        ' vertical layout, and the scale counts 1-birth steps from val_min 22.
                        passo_x = 80
                        expor = 2
                        valori = {-1}
                        offx = 40
                        ys = 350
                        ndiv = 14
                        passo_y = 22
                        val_min = 22
                        incr = 1
                        marg = 10
                        col_linea = Color.Green
                        col_assi = Color.Green
                        etichette = {"1995", "1996", "1997", "1998", "1999", "2000"}
                        larg_1 = 10
                        prep_graf.p_graf_cart(passo_x, valori, expor, offx, ys, col_linea, col_assi, etichette, ndiv, passo_y, val_min, larg_1, marg, incr)

                        Dim col_t_cap As Object
                        Dim posiz_t As Object
                        Dim col_t_col As Object
                        Dim col_posx_t As Object
                        Dim col_posy_t As Object
                        Dim testiere As Object
                        Dim col_testiere_caratteri As Object
                        Dim ncaratteri_max As Object
                        Dim riga_mezza As Object
                        Dim testiere_col_testiere As Object
                        posiz_t = {25}
                        testiere = {280}
                        ' The six captions list the births per year. Each one must agree with the
                        ' level used for its point below.
                        col_t_cap = New Object() {"anno 1995 = 25 nati", "anno 1996 = 30 nati", "anno 1997 = 36 nati", "anno 1998 = 34 nati", "anno 1999 = 23 nati", "anno 2000 = 36 nati"}
                        ' The calc_posx and calc_posy arguments differ from esercizio05: 3 instead
                        ' of 4, and a y start of 520 with spacing 25.
                        col_posx_t = Game.calc_posx(5, 280, 3, 2)
                        col_posy_t = Game.calc_posy(520, 25, 3, 2)
                        col_testiere_caratteri = {New Font("courier new", CSng(12 * FontScale), FontStyle.Bold)}
                        ncaratteri_max = {1}
                        riga_mezza = New Integer(0) {}
                        col_t_col = {Color.Black}
                        testiere_col_testiere = {Color.Transparent}
                        p_l1_11(posiz_t, testiere, col_t_cap, col_posx_t, col_posy_t, col_testiere_caratteri, ncaratteri_max, riga_mezza, col_t_col, testiere_col_testiere)

                        Dim px1 As Object
                        Dim py1 As Object
                        Dim px2 As Object
                        Dim py2 As Object
                        Dim px3 As Object
                        Dim py3 As Object
                        Dim px4 As Object
                        Dim py4 As Object
                        Dim px5 As Object
                        Dim py5 As Object
                        Dim px6 As Object
                        Dim py6 As Object
                        ' Columns 0–5 give x = 40, 120, 200, 280, 360 and 440.
                        px1 = offx + (passo_x * 0)
                        px2 = offx + (passo_x * 1)
                        px3 = offx + (passo_x * 2)
                        px4 = offx + (passo_x * 3)
                        px5 = offx + (passo_x * 4)
                        px6 = offx + (passo_x * 5)
                        ' Each level is births − 22. 25 gives 3, so 350 − 66 = 284. 36 gives 14,
                        ' so 350 − 308 = 42. 23 gives 1, so 350 − 22 = 328.
                        py1 = ys - (passo_y * 3)
                        py2 = ys - (passo_y * 8)
                        py3 = ys - (passo_y * 14)
                        py4 = ys - (passo_y * 12)
                        py5 = ys - (passo_y * 1)
                        py6 = ys - (passo_y * 14)
                        ddx1 = 5
                        dxx = {px1, px2, px3, px4, px5, px6}
                        ddy = {py1, py2, py3, py4, py5, py6}
                        expor = 2
                        ncolori = 1
                        colori = Color.Black
                        bspess = True
                        OKx = True
                        attiva_disegno.att_linea_spezz_val_punti_clicc_ok(dxx, ddy, ddx1, expor, ncolori, colori, bspess, OKx)

                    End If
                Case Is > 1
                    attiva_disegno.att_linea_spezz_val_punti_clicc_ok(0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Exercises 07 to 12 have empty bodies, so for esercx 7–12 ritorno only updates conta_es.
    ''' prep_int sets their eserc entries to 0.
    ''' </summary>
    Private Sub esercizio07()

    End Sub
    Private Sub esercizio08()

    End Sub
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' If ResultPanel is visible, this resets n_intervento, clears through Game.scarica_tutto and
    ''' re-runs the current exercise through ritorno. Otherwise it calls p_schermo instead.
    ''' </summary>
    Public Sub inizio()
        If My.Forms.MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            Game.scarica_tutto()
            ritorno()
        Else
            p_schermo()
        End If

    End Sub
    ''' <summary>
    ''' Initialises the shared state for this module and then calls prep_intervento last, so that
    ''' routine sees esercx, CurrentExercise and the sub-step counters already at 1.
    ''' </summary>
    Public Sub prep_int()
        ' Entries 1–6 are set to 1, matching the six routines that have content. Entries 7–12,
        ' whose routines are empty, are set to 0.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is 6, the last populated exercise. ritorno displays ult_eserc − esercx.
        ult_eserc = 6
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point for the private ritorno. It does nothing else.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Shows how many exercises remain and runs the routine for the current esercx.
    ''' </summary>
    Private Sub ritorno()

        ' An Integer is assigned to a Text property here through implicit conversion. At the
        ' start, 6 − 1 shows "5", and on exercise 6 it shows "0".
        My.Forms.MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1–12 matches no case and runs nothing, though conta_es has already
        ' been updated.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
        End Select
    End Sub

End Module
