Module ExerciseFlow4
    ''' <summary>
    ''' Starts or restarts the current exercise, deciding only by whether MainForm.ResultPanel is
    ''' visible.
    ''' </summary>
    Sub inizio()
        ' A hidden result panel means a fresh start. When the panel is visible, the branch below
        ' resets and reloads the current exercise instead.
        If MainForm.ResultPanel.Visible = False Then
            ' On a fresh start the whole job goes to p_schermo. esercx, n_intervento and the other
            ' counters are not touched on this path, so they keep whatever prep_int or earlier
            ' play left in them.
            Call ScreenPreparer.p_schermo()
        Else
            Dim r As Boolean = True
            ' In this branch Visible is always True, so Case r always matches.
            Select Case MainForm.ResultPanel.Visible
                Case r
                    ' The counter is cleared and everything is unloaded before ritorno rebuilds
                    ' the exercise at esercx.
                    n_intervento = 0
                    Call Game.scarica_tutto()
                    Call ritorno()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets the sub-exercise counts and puts every counter back on the first exercise before the
    ''' screen is prepared.
    ''' </summary>
    Sub prep_int()

        ' Each eserc entry equals the number of CurrentExercise values its esercizioNN handles: 1
        ' for the question screens, 2 for the cover-then-write exercises 5–8, and 4 for exercise
        ' 9.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 2
        ' eserc(9) = 4 is the only count above 2, and esercizio09 is the only builder that handles
        ' CurrentExercise values 3 and 4.
        eserc(9) = 4
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 0

        ' conta_es shows ult_eserc - esercx, so with 11 the counter reads 10 on the first exercise
        ' and 0 on the eleventh.
        ult_eserc = 11
        ' esercx, CurrentExercise and sotto_es all start at 1 because every builder draws its
        ' screen only when CurrentExercise is a part it knows and sotto_es is exactly 1. A start
        ' value of 0 in either would match no branch, and the first build would draw nothing.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ' Called only after eserc and every counter have been assigned, so none of them still
        ' holds a value from an earlier run when prep_intervento starts.
        Call ScreenPreparer.prep_intervento()

        Return
    End Sub
    ''' <summary>
    ''' Public route into the private ritorno. Unlike the visible-panel branch of inizio, it neither
    ''' clears n_intervento nor calls Game.scarica_tutto, so whatever those two steps would reset is
    ''' left as it is before the exercise at esercx is rebuilt.
    ''' </summary>
    Sub ritorno_int()
        Call ritorno()
    End Sub
    ''' <summary>
    ''' Refreshes the remaining-exercise label and then builds the exercise numbered esercx. It
    ''' reads esercx but never changes it, so moving to another exercise means setting esercx before
    ''' this runs.
    ''' </summary>
    Private Sub ritorno()

        ' The difference is converted to text when it is assigned to the label. For esercx = 4 the
        ' label reads 7.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx selects the exercise; a value outside 1–12 matches no case, and nothing is built.
        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()
            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                Call esercizio11()
            Case 12
                Call esercizio12()
        End Select

        Return
    End Sub

    ''' <summary>
    ''' Builds the first comparison screen: an instruction, a panel given the file name probl_26,
    ''' two questions and six answer cards, then arms checking with the expected indexes. Only
    ''' CurrentExercise = 1 is handled; any other part leaves the call without effect.
    ''' </summary>
    Private Sub esercizio01()

        Dim testo, mark, val, nt As Object
        Dim r, c As Object
        Dim b As Boolean


        If CurrentExercise = 1 Then
            c = sotto_es
            ' c is an Object copy of sotto_es, so Case Is > 1 is evaluated by late binding. A
            ' sotto_es of 0 or below matches neither case, and nothing happens.
            Select Case c
                Case 1
                    ' Setup runs only when memorizza returns "inizio"; any other value leaves the
                    ' screen as it is.
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            ' mark is an empty string on the question screens. The tiling
                            ' exercises pass an explanation text from prep_testo in the same
                            ' argument place, with 2 instead of 1 as the last argument.
                            testo = "Leggi il testo e rispondi alle domande scegliendo le giuste risposte."
                            mark = ""
                            Call prep_cons.p_cons8(testo, 100, 14, 12, 2, True, mark, 1)

                            ' The panel values are assigned width first but handed to p_rtb height
                            ' first (alt_r, larg_r, sx_r, top_r, col_r, file_r, fine_r); keep that
                            ' argument order when editing.
                            Dim larg_r, alt_r, sx_r, top_r, col_r, file_r, fine_r As Object
                            larg_r = 560
                            alt_r = 220
                            sx_r = 0
                            top_r = 100
                            col_r = Color.GreenYellow
                            ' file_r and fine_r carry the same number, 26 here, and the next three
                            ' question screens pair them the same way with 27, 28 and 29.
                            file_r = "probl_26"
                            fine_r = "f.i.n.e.26"
                            Call prep_rtbox.p_rtb(alt_r, larg_r, sx_r, top_r, col_r, file_r, fine_r)

                            'domande
                            Dim dom1, dom2, vet_dom, vet_st, vet_lx, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s As Object
                            dom1 = "Chi dei due compagni ha la camera più grande?"
                            dom2 = "Quale unità di misura ha usato Luca per misurare la camera?"
                            vet_st = {20}
                            vet_lx = {550}
                            vet_dom = {dom1, dom2}
                            ' With 2, 1, the questions take two rows in one column, in vet_dom
                            ' order. vet_st and vet_lx hold a single value each for both
                            ' questions.
                            vet_sdx = Game.calc_posx(5, 200, 2, 1)
                            vet_sy = Game.calc_posy(340, 100, 2, 1)
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            col_p1 = {1}
                            ' A one-element Integer array whose only entry is 0.
                            c_pil = New Integer(0) {}
                            col_t = {Color.Red}
                            col_s = {Color.Transparent}
                            Call prep_la.p_l1_11(vet_st, vet_lx, vet_dom, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s)

                            'risposte
                            Dim risp1, risp2, risp3, risp4, risp5, risp6, ris, vl As Object
                            risp1 = "Non si può sapere"
                            risp2 = "Luca"
                            risp3 = "Gino"
                            risp4 = "Un cartoncino quadrato di grandezza non stabilita"
                            risp5 = "Un cartoncino quadrato di grandezza uguale a quello di Gino"
                            risp6 = "Un cartoncino rettangolare di grandezza uguale a quello di Gino"
                            ' vet_lx and vet_st now point to new arrays for the answer cards; the
                            ' arrays already handed to p_l1_11 keep their values.
                            vet_lx = {180}
                            ' Six entries, one per answer in ris order: 50 for the three names of
                            ' row 1 and 70 for the three card descriptions of row 2.
                            vet_st = {50, 50, 50, 70, 70, 70}
                            ' With 2, 3, the answers form two rows of three. calc_posy starts at
                            ' 370, 30 below the questions' 340, with the same 100 step, so each
                            ' answer row sits just under the question it answers. Row 1 holds the
                            ' people and row 2 the cards, which is why the expected set takes one
                            ' index from each row.
                            vet_sdx = Game.calc_posx(5, 180, 2, 3)
                            vet_sy = Game.calc_posy(370, 100, 2, 3)
                            ris = {risp1, risp2, risp3, risp4, risp5, risp6}
                            vl = 10
                            Call prep_cb.p_c_6(vet_st, vet_lx, vet_sdx, vet_sy, vl, ris)
                            ' These are indexes into ris: 1 is "Non si può sapere" and 4 is the
                            ' square card of unstated size.
                            att_risp.att_risposte_c({1, 4}, True)
                    End Select
                ' Later sub-steps only re-arm answer checking; nothing is redrawn.
                Case Is > 1
                    att_risp.att_risposte_c({1, 4}, True)
            End Select
        End If

        Return
    End Sub
    ''' <summary>
    ''' Same layout and flow as esercizio01, with the panel file probl_27 and questions on Paolo's
    ''' and Piero's desks. Only texts, file names and expected indexes differ, so a layout change
    ''' made in one of the two methods is not picked up by the other.
    ''' </summary>
    Private Sub esercizio02()

        Dim testo, mark, val, nt As Object
        Dim r, c As Object
        Dim b As Boolean

        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    ' val decides everything on sub-step 1. Only "inizio" builds the screen, and
                    ' checking is armed on this sub-step only inside that branch, so any other
                    ' return leaves both the screen and the check as they were.
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            testo = "Leggi il testo e rispondi alle domande scegliendo le giuste risposte."
                            mark = ""
                            Call prep_cons.p_cons8(testo, 100, 14, 12, 2, True, mark, 1)

                            Dim larg_r, alt_r, sx_r, top_r, col_r, file_r, fine_r As Object
                            larg_r = 560
                            alt_r = 220
                            sx_r = 0
                            top_r = 100
                            col_r = Color.GreenYellow
                            file_r = "probl_27"
                            fine_r = "f.i.n.e.27"
                            Call prep_rtbox.p_rtb(alt_r, larg_r, sx_r, top_r, col_r, file_r, fine_r)

                            'domande
                            Dim dom1, dom2, vet_dom, vet_st, vet_lx, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s As Object
                            dom1 = "Chi dei due compagni ha la scrivania più grande?"
                            dom2 = "Quale unità di misura ha usato Piero per misurare la superficie della scrivania?"
                            vet_st = {20}
                            vet_lx = {550}
                            vet_dom = {dom1, dom2}
                            vet_sdx = Game.calc_posx(5, 200, 2, 1)
                            vet_sy = Game.calc_posy(340, 100, 2, 1)
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            col_p1 = {1}
                            c_pil = New Integer(0) {}
                            col_t = {Color.Red}
                            col_s = {Color.Transparent}
                            Call prep_la.p_l1_11(vet_st, vet_lx, vet_dom, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s)

                            'risposte
                            Dim risp1, risp2, risp3, risp4, risp5, risp6, ris, vl As Object
                            risp1 = "Non si può sapere"
                            risp2 = "Paolo"
                            risp3 = "Piero"
                            ' Row 2 is ordered differently from esercizio01, so index 4 names a
                            ' different card in each exercise, although both expect 4.
                            risp4 = "Un cartoncino quadrato di grandezza uguale a quella di Paolo"
                            risp5 = "Un cartoncino quadrato di grandezza non stabilita"
                            risp6 = "Un cartoncino rettangolare di grandezza uguale a quello di Paolo"
                            vet_lx = {180}
                            vet_st = {50, 50, 50, 70, 70, 70}
                            vet_sdx = Game.calc_posx(5, 180, 2, 3)
                            vet_sy = Game.calc_posy(370, 100, 2, 3)
                            ris = {risp1, risp2, risp3, risp4, risp5, risp6}
                            vl = 10
                            Call prep_cb.p_c_6(vet_st, vet_lx, vet_sdx, vet_sy, vl, ris)
                            ' Indexes into ris: 2 is "Paolo" and 4 is the square card equal to
                            ' Paolo's.
                            att_risp.att_risposte_c({2, 4}, True)
                    End Select
                Case Is > 1
                    att_risp.att_risposte_c({2, 4}, True)
            End Select
        End If

        Return
    End Sub
    ''' <summary>
    ''' Asks four questions on the square units and on the unit of surfaces, with twelve answer
    ''' boxes in four rows of three. The panel file is probl_28, drawn in cyan and given 180 instead
    ''' of 220 in the alt_r place.
    ''' </summary>
    Private Sub esercizio03()

        Dim testo, mark, val, nt As Object
        Dim r, c As Object
        Dim b As Boolean


        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            testo = "Leggi il testo e rispondi alle domande scegliendo le giuste risposte."
                            mark = ""
                            Call prep_cons.p_cons8(testo, 100, 14, 12, 2, True, mark, 1)

                            Dim larg_r, alt_r, sx_r, top_r, col_r, file_r, fine_r As Object
                            larg_r = 560
                            alt_r = 180
                            sx_r = 0
                            top_r = 100
                            col_r = Color.Cyan
                            file_r = "probl_28"
                            fine_r = "f.i.n.e.28"
                            Call prep_rtbox.p_rtb(alt_r, larg_r, sx_r, top_r, col_r, file_r, fine_r)

                            'domande
                            Dim dom1, dom2, dom3, dom4, vet_dom, vet_st, vet_lx, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s As Object
                            dom1 = "Che cos'è il METRO QUADRATO?"
                            dom2 = "Che cos'è il DECIMETRO QUADRATO?"
                            dom3 = "Che cos'è il CENTIMETRO QUADRATO?"
                            dom4 = "Qual è l'unità di misura delle superfici?"
                            vet_st = {20}
                            vet_lx = {550}
                            vet_dom = {dom1, dom2, dom3, dom4}
                            vet_sdx = Game.calc_posx(5, 200, 4, 1)
                            ' The questions use a step of 80 from 290 and the answers the same
                            ' step from 310, so each row of boxes lies 20 below its question. Row
                            ' 2, for example, has its question at 370 and its boxes at 390.
                            ' Changing one step without the other misaligns every row after the
                            ' first.
                            vet_sy = Game.calc_posy(290, 80, 4, 1)
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            col_p1 = {1}
                            c_pil = New Integer(0) {}
                            col_t = {Color.Red}
                            col_s = {Color.Transparent}
                            Call prep_la.p_l1_11(vet_st, vet_lx, vet_dom, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s)

                            'risposte
                            Dim risp1, risp2, risp3, risp4, risp5, risp6, ris, vl As Object
                            risp1 = "Un quadrato con il lato di un metro"
                            risp2 = "Un quadrato con il lato di un decimetro"
                            risp3 = "Un quadrato con il lato di un centimetro"
                            risp4 = "Il metro"
                            risp5 = "Il metroquadrato"
                            risp6 = "Il chilogrammo"
                            vet_lx = {180}
                            ' A single vet_st value serves all twelve boxes, unlike the six-entry
                            ' list in esercizio01.
                            vet_st = {40}
                            vet_sdx = Game.calc_posx(5, 180, 4, 3)
                            vet_sy = Game.calc_posy(310, 80, 4, 3)
                            ' Twelve boxes laid out as 4 rows of 3 (the 4, 3 passed to calc_posx
                            ' and calc_posy). Rows 1–3 repeat the same three definitions, and row
                            ' 4 lists the units.
                            ris = {risp1, risp2, risp3, risp1, risp2, risp3, risp1, risp2, risp3, risp4, risp5, risp6}
                            vl = 10
                            Call prep_cb.p_c_6(vet_st, vet_lx, vet_sdx, vet_sy, vl, ris)
                            ' Index = (row − 1) × 3 + column. So 1 is the metre square in row 1, 5
                            ' the decimetre in row 2, 9 the centimetre in row 3, and 11 "Il
                            ' metroquadrato" in row 4. Reordering ris breaks these.
                            att_risp.att_risposte_c({1, 5, 9, 11}, True)
                    End Select
                Case Is > 1
                    att_risp.att_risposte_c({1, 5, 9, 11}, True)
            End Select
        End If

        Return
    End Sub
    ''' <summary>
    ''' Asks for the symbols of the three square units, with probl_29 as the panel file. The nine
    ''' boxes form three rows of three: one row per question, with pictures instead of text.
    ''' </summary>
    Private Sub esercizio04()

        Dim testo, mark, val, nt As Object
        Dim r, c As Object
        Dim b As Boolean

        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            testo = "Leggi il testo e rispondi alle domande scegliendo le giuste risposte."
                            mark = ""
                            Call prep_cons.p_cons8(testo, 100, 14, 12, 2, True, mark, 1)

                            Dim larg_r, alt_r, sx_r, top_r, col_r, file_r, fine_r As Object
                            larg_r = 560
                            alt_r = 240
                            sx_r = 0
                            top_r = 100
                            col_r = Color.GreenYellow
                            file_r = "probl_29"
                            fine_r = "f.i.n.e.29"
                            Call prep_rtbox.p_rtb(alt_r, larg_r, sx_r, top_r, col_r, file_r, fine_r)

                            'domande
                            Dim dom1, dom2, dom3, vet_dom, vet_st, vet_lx, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s As Object
                            dom1 = "Qual è il simbolo del metro quadrato?"
                            dom2 = "Qual è il simbolo del decimetro quadrato?"
                            dom3 = "Qual è il simbolo del centimetro quadrato?"
                            vet_st = {20}
                            vet_lx = {550}
                            vet_dom = {dom1, dom2, dom3}
                            vet_sdx = Game.calc_posx(5, 200, 3, 1)
                            vet_sy = Game.calc_posy(350, 80, 3, 1)
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            col_p1 = {1}
                            c_pil = New Integer(0) {}
                            col_t = {Color.Red}
                            col_s = {Color.Transparent}
                            Call prep_la.p_l1_11(vet_st, vet_lx, vet_dom, vet_sdx, vet_sy, v_fnt, col_p1, c_pil, col_t, col_s)

                            'risposte
                            Dim risp1, risp2, risp3, ris, vl As Object
                            ' The box texts are empty; the choices are the pictures put into ct(1)
                            ' to ct(9) below.
                            risp1 = ""
                            risp2 = ""
                            risp3 = ""
                            vet_lx = {80}
                            vet_st = {50}
                            ' calc_posx gets 100 here and vet_lx is 80, both smaller than the 180
                            ' used for the text cards of the earlier screens.
                            vet_sdx = Game.calc_posx(5, 100, 3, 3)
                            vet_sy = Game.calc_posy(370, 80, 3, 3)
                            ris = {risp1, risp2, risp3, risp1, risp2, risp3, risp1, risp2, risp3}
                            vl = 10
                            Call prep_cb.p_c_6(vet_st, vet_lx, vet_sdx, vet_sy, vl, ris)

                            ' Pictures 422, 423 and 424 repeat in every row, so each column shows
                            ' the same picture on all three rows.
                            ct(1).image = mag_imm_picturebox(422).image
                            ct(2).image = mag_imm_picturebox(423).image
                            ct(3).image = mag_imm_picturebox(424).image
                            ct(4).image = mag_imm_picturebox(422).image
                            ct(5).image = mag_imm_picturebox(423).image
                            ct(6).image = mag_imm_picturebox(424).image
                            ct(7).image = mag_imm_picturebox(422).image
                            ct(8).image = mag_imm_picturebox(423).image
                            ct(9).image = mag_imm_picturebox(424).image

                            ' The correct boxes are the diagonal 1, 5, 9: picture 422 for the
                            ' metre question, 423 for the decimetre and 424 for the centimetre.
                            ' Exercises 5–8 tile with 423, the same picture.
                            att_risp.att_risposte_c({1, 5, 9}, True)
                    End Select
                Case Is > 1
                    att_risp.att_risposte_c({1, 5, 9}, True)
            End Select
        End If


        Return
    End Sub
    ''' <summary>
    ''' Two-part exercise. In part 1 (CurrentExercise = 1) the pupil covers an orange rectangle with
    ''' decimetre-square tiles and presses Invio; in part 2 the pupil writes the resulting area into
    ''' a yellow card. The tile count in part 1 and the text expected in part 2 are both 48, and
    ''' they must change together.
    ''' </summary>
    Private Sub esercizio05()

        Dim testo, testox, mark, val As Object
        Dim r, c, vett_s_x, vettn_l, vet_font, vettord_l, vett_col_l, vett_col_t, vetts_l, vt, mat_s As Object
        Dim b As Boolean

        ' Only parts 1 and 2 are handled; a CurrentExercise of 3 or more falls through both
        ' branches and builds nothing. Exercises 6 to 8 share this shape.
        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            testo = "Il rettangolo che vedi è il piano della scrivania di Piero. " &
                        "Misura la sua superficie " &
                        "ricoprendola con tanti decimetriquadrati e poi premi 'Invio'. Per ricoprire con de" &
                        "cimetriquadrati leggi le spiegazioni a fianco."
                            ' testox goes in the slot where the question screens pass an empty
                            ' mark. Part 2 swaps in prep_testo.spieg_scrivi_tab_t_3 instead.
                            testox = prep_testo.spieg_ricopri_superf_ok
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)

                            Dim img_t As Object

                            img_t = mag_imm_picturebox(423).image
                            ' 8 columns × 6 rows of 40-pixel tiles give 48, the count passed to
                            ' att_ricopri_superf_ok and the "48" expected in part 2.
                            Call prep_tab.p_tab_im(120, 120, 8, 6, 40, 40, img_t, 1, False)

                            Dim x, y, l, a, col_t As Object


                            ' The rectangle is 328 × 246, that is 8 × 41 by 6 × 41. It starts one
                            ' pixel left of and above the tile origin 120, 120.
                            x = 119
                            y = 119
                            l = 328
                            a = 246

                            col_t = Color.Orange

                            Call prep_disegno.prep_rettangolo_colorato(x, y, l, a, col_t)
                            ' Disabling lt(1) stops it from receiving mouse and keyboard input,
                            ' and SendToBack moves it beneath the other controls of its parent.
                            ' Both happen right after the coloured rectangle is drawn.
                            lt(1).enabled = False
                            Call lt(1).SendToBack()
                            'attiva/disattiva bottone invio
                            Call attiva.att_ricopri_superf_ok(pt, 1, 48, True)
                    End Select
                ' Later sub-steps call att_ricopri_superf_ok with exactly the arguments of the
                ' first build, including 48 and True. Part 2, by contrast, passes zeros when
                ' re-entered.
                Case Is > 1
                    'attiva/disattiva bottone invio
                    Call attiva.att_ricopri_superf_ok(pt, 1, 48, True)
            End Select
        ElseIf CurrentExercise = 2 Then
            ' Part 2 repeats the sub-step and memorizza test of part 1 but draws only two text
            ' placements: the unit mark and the empty yellow card.
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"

                            testo = "Scrivi nel cartellino giallo la misura della superficie della scrivania."
                            testox = prep_testo.spieg_scrivi_tab_t_3
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)


                            Dim vet_lx, vet_st, vet_sy, vet_sdx, vet_tdim, vet_col, vet_colt, v_fnt As Object

                            ' The "2" in 12 pt and the "dm" in 24 pt are separate texts with their
                            ' own positions, so together they read as dm² beside the card.
                            vet_sdx = {15, 60}
                            ' vet_st, vet_sdx and vet_sy have two entries each, one per text in
                            ' vet_tdim; vet_lx, vet_col and vet_colt have one.
                            vet_st = {20, 45}
                            vet_sy = {295, 250}
                            vet_lx = {500}
                            vet_tdim = {"2", "dm"}
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_col = {Color.Yellow}
                            vet_colt = {Color.Black}

                            Call prep_tx.p_t6(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)  'testo 6 = descrizione superficie
                            ' New arrays are assigned for the p_t7 call; the ones already passed
                            ' to p_t6 keep their values.
                            vet_colt = {Color.Black}
                            v_fnt = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_sdx = {50}
                            vet_st = {45}
                            vet_sy = {200}
                            vet_lx = {500}
                            vet_col = {Color.Yellow}
                            ' An empty string, so p_t7 gets no starting text for the card.
                            vet_tdim = {""}


                            Call prep_tx.p_t7(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)
                            Dim m, vtm_s As Object
                            m = {1}
                            ' Must equal the 8 × 6 = 48 tiles of part 1.
                            vtm_s = {"48"}

                            ' The sub-step 1 call passes the expected text, the one-entry array m,
                            ' the card t7_t and True. The re-entry call below passes 0 in every
                            ' place.
                            Call attiva_scrivi.att_scrivi_tab_t_3(vtm_s, m, t7_t, True)
                            ' Leaves the Sub at once. Only End Select and End If follow, so the
                            ' effect is the same as reaching the final Return.
                            Return


                    End Select
                ' On re-entry att_scrivi_tab_t_3 receives zeros rather than the expected text,
                ' marker and card, which differs from how part 1 repeats its call.
                Case Is > 1
                    'attiva/disattiva scrivi in tabellina
                    Call attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)


            End Select

        End If

        Return
    End Sub
    ''' <summary>
    ''' Same two parts as esercizio05, for Paolo's desk: a 9 × 6 green-yellow rectangle and an
    ''' expected area of 54. The two 54s in this method must match each other and the grid size.
    ''' </summary>
    Private Sub esercizio06()

        Dim testo, testox, mark, val As Object
        Dim r, c, vett_s_x, vettn_l, vet_font, vettord_l, vett_col_l, vett_col_t, vetts_l, vt, mat_s As Object
        Dim b As Boolean

        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            testo = "Il rettangolo che vedi è il piano della scrivania di Paolo. " &
                        "Misura la sua superficie " &
                        "ricoprendola con tanti decimetriquadrati e poi premi 'Invio'. Per ricoprire con de" &
                        "cimetriquadrati leggi le spiegazioni a fianco."
                            testox = prep_testo.spieg_ricopri_superf_ok
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)

                            Dim img_t As Object

                            img_t = mag_imm_picturebox(423).image
                            ' 9 columns × 6 rows give the 54 passed below and expected in part 2.
                            Call prep_tab.p_tab_im(120, 120, 9, 6, 40, 40, img_t, 1, False)

                            Dim x, y, l, a, col_t As Object


                            ' 369 = 9 × 41 and 246 = 6 × 41, again starting one pixel before the
                            ' tile origin.
                            x = 119
                            y = 119
                            l = 369
                            a = 246

                            col_t = Color.GreenYellow

                            Call prep_disegno.prep_rettangolo_colorato(x, y, l, a, col_t)
                            lt(1).enabled = False
                            Call lt(1).SendToBack()
                            'attiva/disattiva bottone invio
                            Call attiva.att_ricopri_superf_ok(pt, 1, 54, True)
                    End Select
                Case Is > 1
                    'attiva/disattiva bottone invio
                    Call attiva.att_ricopri_superf_ok(pt, 1, 54, True)
            End Select
        ElseIf CurrentExercise = 2 Then
            ' Part 2 is the same code as in esercizio05 apart from vtm_s.
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"

                            testo = "Scrivi nel cartellino giallo la misura della superficie della scrivania."
                            testox = prep_testo.spieg_scrivi_tab_t_3
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)


                            Dim vet_lx, vet_st, vet_sy, vet_sdx, vet_tdim, vet_col, vet_colt, v_fnt As Object

                            vet_sdx = {15, 60}
                            vet_st = {20, 45}
                            vet_sy = {295, 250}
                            vet_lx = {500}
                            vet_tdim = {"2", "dm"}
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_col = {Color.Yellow}
                            vet_colt = {Color.Black}

                            Call prep_tx.p_t6(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)  'testo 6 = descrizione superficie
                            vet_colt = {Color.Black}
                            v_fnt = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_sdx = {50}
                            vet_st = {45}
                            vet_sy = {200}
                            vet_lx = {500}
                            vet_col = {Color.Yellow}
                            vet_tdim = {""}


                            Call prep_tx.p_t7(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)
                            Dim m, vtm_s As Object
                            m = {1}
                            ' Must equal the 9 × 6 = 54 tiles of part 1.
                            vtm_s = {"54"}

                            Call attiva_scrivi.att_scrivi_tab_t_3(vtm_s, m, t7_t, True)
                            Return


                    End Select
                Case Is > 1
                    'attiva/disattiva scrivi in tabellina
                    Call attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)


            End Select

        End If

        Return
    End Sub
    ''' <summary>
    ''' Two parts again, on a rectangle with no owner named. The texts speak of area rather than of
    ''' a desk surface, but the calls and their order are those of esercizio05, with 6 × 4 tiles and
    ''' 24 expected.
    ''' </summary>
    Private Sub esercizio07()

        Dim testo, testox, mark, val As Object
        Dim r, c, vett_s_x, vettn_l, vet_font, vettord_l, vett_col_l, vett_col_t, vetts_l, vt, mat_s As Object
        Dim b As Boolean

        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            testo = "Misura l'area di questo rettangolo ricoprendola con i decimetriquadrati e poi premi 'Invio'."
                            testox = prep_testo.spieg_ricopri_superf_ok
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)

                            Dim img_t As Object

                            img_t = mag_imm_picturebox(423).image
                            ' 6 columns × 4 rows give the 24 passed below and expected in part 2.
                            Call prep_tab.p_tab_im(120, 120, 6, 4, 40, 40, img_t, 1, False)

                            Dim x, y, l, a, col_t As Object


                            x = 119
                            y = 119
                            ' 246 = 6 × 41 and 164 = 4 × 41.
                            l = 246
                            a = 164

                            col_t = Color.GreenYellow

                            Call prep_disegno.prep_rettangolo_colorato(x, y, l, a, col_t)
                            lt(1).enabled = False
                            Call lt(1).SendToBack()

                            'attiva/disattiva bottone invio
                            Call attiva.att_ricopri_superf_ok(pt, 1, 24, True)
                    End Select
                Case Is > 1
                    'attiva/disattiva bottone invio
                    Call attiva.att_ricopri_superf_ok(pt, 1, 24, True)
            End Select
        ElseIf CurrentExercise = 2 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"

                            ' The yellow card and the dm² mark use the positions of exercises 5
                            ' and 6; only the instruction and vtm_s differ.
                            testo = "Scrivi nel cartellino l'area di questo rettangolo."
                            testox = prep_testo.spieg_scrivi_tab_t_3
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)


                            Dim vet_lx, vet_st, vet_sy, vet_sdx, vet_tdim, vet_col, vet_colt, v_fnt As Object

                            vet_sdx = {15, 60}
                            vet_st = {20, 45}
                            vet_sy = {295, 250}
                            vet_lx = {500}
                            vet_tdim = {"2", "dm"}
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_col = {Color.Yellow}
                            vet_colt = {Color.Black}

                            Call prep_tx.p_t6(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)  'testo 6 = descrizione superficie
                            vet_colt = {Color.Black}
                            v_fnt = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_sdx = {50}
                            vet_st = {45}
                            vet_sy = {200}
                            vet_lx = {500}
                            vet_col = {Color.Yellow}
                            vet_tdim = {""}


                            Call prep_tx.p_t7(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)
                            Dim m, vtm_s As Object
                            m = {1}
                            ' Must equal the 6 × 4 = 24 tiles of part 1.
                            vtm_s = {"24"}

                            Call attiva_scrivi.att_scrivi_tab_t_3(vtm_s, m, t7_t, True)
                            Return


                    End Select
                Case Is > 1
                    'attiva/disattiva scrivi in tabellina
                    Call attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)


            End Select

        End If

        Return
    End Sub
    ''' <summary>
    ''' Same flow as esercizio07 with the tiles laid out 12 × 2 instead of 6 × 4, so the shape
    ''' changes while the 24 passed in part 1 and expected in part 2 does not.
    ''' </summary>
    Private Sub esercizio08()

        Dim testo, testox, mark, val As Object
        Dim r, c, vett_s_x, vettn_l, vet_font, vettord_l, vett_col_l, vett_col_t, vetts_l, vt, mat_s As Object
        Dim b As Boolean

        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            testo = "Misura l'area di questo rettangolo ricoprendola con i decimetriquadrati e poi premi 'Invio'."
                            testox = prep_testo.spieg_ricopri_superf_ok
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)

                            Dim img_t As Object

                            img_t = mag_imm_picturebox(423).image
                            ' 12 columns × 2 rows also give 24, the same area as exercise 7 in a
                            ' different shape. The origin moves to 20 so the wider grid fits.
                            Call prep_tab.p_tab_im(20, 120, 12, 2, 40, 40, img_t, 1, False)

                            Dim x, y, l, a, col_t As Object


                            ' The rectangle follows the grid to 19, 119; 492 = 12 × 41 and 82 = 2
                            ' × 41.
                            x = 19
                            y = 119
                            l = 492
                            a = 82

                            col_t = Color.GreenYellow

                            Call prep_disegno.prep_rettangolo_colorato(x, y, l, a, col_t)
                            lt(1).enabled = False
                            Call lt(1).SendToBack()

                            'attiva/disattiva bottone invio
                            Call attiva.att_ricopri_superf_ok(pt, 1, 24, True)
                    End Select
                Case Is > 1
                    'attiva/disattiva bottone invio
                    Call attiva.att_ricopri_superf_ok(pt, 1, 24, True)
            End Select
        ElseIf CurrentExercise = 2 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"

                            testo = "Scrivi nel cartellino l'area di questo rettangolo."
                            testox = prep_testo.spieg_scrivi_tab_t_3
                            Call prep_cons.p_cons8(testo, 100, 12, 10, 9, True, testox, 2)


                            Dim vet_lx, vet_st, vet_sy, vet_sdx, vet_tdim, vet_col, vet_colt, v_fnt As Object

                            vet_sdx = {15, 60}
                            vet_st = {20, 45}
                            vet_sy = {295, 250}
                            vet_lx = {500}
                            vet_tdim = {"2", "dm"}
                            v_fnt = {New Font("arial", 12 * FontScale, FontStyle.Bold), New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_col = {Color.Yellow}
                            vet_colt = {Color.Black}

                            Call prep_tx.p_t6(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)  'testo 6 = descrizione superficie
                            vet_colt = {Color.Black}
                            v_fnt = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            vet_sdx = {50}
                            vet_st = {45}
                            vet_sy = {200}
                            vet_lx = {500}
                            vet_col = {Color.Yellow}
                            vet_tdim = {""}


                            Call prep_tx.p_t7(vet_st, vet_sdx, vet_tdim, vet_sy, vet_lx, vet_col, vet_colt, v_fnt)
                            Dim m, vtm_s As Object
                            m = {1}
                            ' Must equal the 12 × 2 = 24 tiles of part 1.
                            vtm_s = {"24"}

                            Call attiva_scrivi.att_scrivi_tab_t_3(vtm_s, m, t7_t, True)
                            Return


                    End Select
                Case Is > 1
                    'attiva/disattiva scrivi in tabellina
                    Call attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)


            End Select

        End If


        Return
    End Sub
    ''' <summary>
    ''' Four-part resizing exercise. Each part unloads the previous figure, draws a 3 × 2 grid
    ''' rectangle coloured by part, shows the target area in a label, and hands the target to
    ''' att_ingr_rettangolo_ok. Part 1 also gets a longer instruction; apart from that, the parts
    ''' differ only in colour, label text and target.
    ''' </summary>
    Private Sub esercizio09()

        Dim testo, testox, mark, val, nt As Object
        Dim r, c As Object
        Dim b As Boolean

        ' This exercise has four parts, matching eserc(9) = 4 in prep_int, and each part rebuilds
        ' the whole screen.
        If (CurrentExercise = 1 OrElse CurrentExercise = 2 OrElse CurrentExercise = 3) OrElse CurrentExercise = 4 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    ' A second memorizza call, with True in the fourteenth argument place instead
                    ' of the twelfth. It runs on every sub-step 1, whether or not val turns out to
                    ' be "inizio".
                    nt = Game.memorizza(, , , , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"
                            ' scarica_es runs before anything is drawn, because every part
                            ' rebuilds the rectangle and label from scratch.
                            Call Game.scarica_es()

                            ' Part 1 gets the full instruction, which says one square is a
                            ' decimetre square; parts 2 to 4 get the short form. Both share testox
                            ' and the p_cons8 call below.
                            If CurrentExercise = 1 Then
                                testo = "Ingrandisci il rettangolo fino ad averne uno con l'area specificata " &
                            "nella scritta sotto il quadrettato. Sappi che un quadretto misura un decimetroq" &
                            "uadrato. " &
                            "Per ingrandire la figura leggi le spiegazioni a fianco."
                            ElseIf CurrentExercise > 1 Then
                                testo = "Modifica la figura fino ad avere l'area specificata."
                            End If

                            testox = prep_testo.spieg_ingr_rettangolo_ok
                            Call prep_cons.p_cons8(testo, 110, 14, 10, 0, True, testox, 1)


                            Dim x, y, l, a, col_p As Object
                            Dim dimr, col_t, col_p1, c_pil, c_pil2, v_fnt, colx As Object

                            ' By the a × dimr product used for esercizio10's figures, the starting
                            ' 3 × 2 figure holds 6 quadretti. Each target (28, 25, 7, 14) differs
                            ' from 6, so every part needs the figure changed.
                            x = 20
                            y = 150
                            l = 35
                            a = 3
                            dimr = 2

                            ' Choose picks the rectangle colour by part, over the same 1–4 range
                            ' as the expected area.
                            colx = Choose(CurrentExercise, Color.Yellow, Color.Magenta, Color.GreenYellow, Color.Red)
                            col_p = colx
                            ' SetTwoLabels(1) goes to the back of the z-order right after the
                            ' rectangle is drawn. esercizio10 and esercizio11 do the same for each
                            ' figure, with the index of that figure.
                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(1).SendToBack()
                            ' With KeyPreview the form receives key presses before the focused
                            ' control.
                            MainForm.KeyPreview = True

                            ' For the label call, dimr and a hold the label's size arrays, {40}
                            ' and {300}, in the first two argument places of p_l1_11.
                            dimr = {40}
                            a = {300}

                            ' Four independent Ifs set c_pil2. The outer test keeps
                            ' CurrentExercise within 1 to 4, so exactly one of them runs.
                            If CurrentExercise = 1 Then
                                ' Each label's number must match the area for the same part in the
                                ' Choose list for areaok below.
                                c_pil2 = {"Area = 28 quadretti"}
                            End If
                            If CurrentExercise = 2 Then
                                c_pil2 = {"Area = 25 quadretti"}
                            End If
                            If CurrentExercise = 3 Then
                                c_pil2 = {"Area = 7 quadretti"}
                            End If
                            If CurrentExercise = 4 Then
                                c_pil2 = {"Area = 14 quadretti"}
                            End If
                            ' x and y become the label's one-element position arrays. The
                            ' rectangle that used them is already drawn, and unlike a and dimr
                            ' they are not passed to att_ingr_rettangolo_ok, so they are not
                            ' restored.
                            x = {120}
                            y = {480}

                            v_fnt = {New Font("Arial", 24 * FontScale, FontStyle.Bold)}
                            col_p1 = {1}
                            c_pil = New Integer(0) {}


                            col_t = {Color.Black}
                            Dim col_s As Object = {Color.Transparent}

                            ' The argument places follow esercizio01: size arrays first, then the
                            ' text array c_pil2, then the position arrays x and y, then fonts and
                            ' colours.
                            Call prep_la.p_l1_11(dimr, a, c_pil2, x, y, v_fnt, col_p1, c_pil, col_t, col_s)
                            ' Refresh paints the grid and label before resizing is armed.
                            MainForm.Refresh()
                            ' a and dimr were reused above as one-element arrays for the area
                            ' label. This restores the 3 and 2 used to draw the rectangle before
                            ' they go to att_ingr_rettangolo_ok. Moving this line after the call
                            ' would pass the arrays instead.
                            a = 3
                            dimr = 2

                            Dim areaok As Object
                            ' Choose counts from 1, so parts 1–4 expect 28, 25, 7 and 14. These
                            ' must stay equal to the numbers in the "Area = … quadretti" labels
                            ' above. The outer If keeps CurrentExercise within 1–4; outside that
                            ' range Choose returns Nothing.
                            areaok = Choose(CurrentExercise, 28, 25, 7, 14)
                            ' Receives the starting size 3 and 2 and this part's target, for
                            ' example 3, 2 and 28 in part 1.
                            Call attiva_disegno.att_ingr_rettangolo_ok(a, dimr, areaok)



                    End Select
                Case Is > 1

                    ' On re-entry the resizing check is given zeros for size and target, not the
                    ' values from sub-step 1.
                    Call attiva_disegno.att_ingr_rettangolo_ok(0, 0, 0)
            End Select
        End If

        Return
    End Sub
    ''' <summary>
    ''' Draws four grid rectangles and asks which two are equivalent, using four answer cards in one
    ''' column and a single expected card. Only CurrentExercise = 1 is handled, with the same
    ''' sub-step split as the question screens.
    ''' </summary>
    Private Sub esercizio10()

        Dim testo, mark, val, nt As Object
        Dim r, c As Object
        Dim b As Boolean


        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    nt = Game.memorizza(, , , , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"


                            testo = "Due figure equiestese cioè aventi la stessa area sono dette EQUIVALENTI. Quali di queste figure sono equivalenti? " &
                            "Scegli la giusta risposta."
                            mark = ""
                            Call prep_cons.p_cons8(testo, 110, 14, 12, 1, True, mark, 1)

                            'figina 1
                            Dim x, y, l, a, col_p As Object
                            Dim dimr As Object

                            ' Figures 1 to 3 share x = 20 and stack at y 120, 250 and 400. Figure
                            ' 4 sits beside figure 1 at x 350, y 120, and l stays 35 for all four.
                            x = 20
                            y = 120
                            l = 35
                            ' Products of a × dimr across the four figures are 12 green, 18 cyan,
                            ' 20 yellow and 20 magenta. Only yellow and magenta share a value.
                            a = 4
                            dimr = 3
                            col_p = Color.GreenYellow
                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(1).SendToBack()

                            'figina 2
                            x = 20
                            y = 250

                            l = 35
                            a = 6
                            dimr = 3
                            col_p = Color.Cyan

                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(2).SendToBack()

                            'figina 3
                            x = 20
                            y = 400
                            l = 35
                            a = 10
                            dimr = 2
                            col_p = Color.Yellow

                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(3).SendToBack()

                            'figina 4
                            x = 350
                            y = 120
                            l = 35
                            a = 4
                            dimr = 5
                            col_p = Color.Magenta
                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(4).SendToBack()

                            'cartellini
                            Dim vet_lx, vet_st, vet_sy, vet_sdx, ris, vl As Object

                            ' The cards name figures by colour. Card 1 pairs yellow (20) with cyan
                            ' (18), card 2 yellow (20) with magenta (20), card 3 yellow (20) with
                            ' green (12), and card 4 cyan (18) with magenta (20). So card 2 is the
                            ' only pair of equal products.
                            Dim testof3 As Object = "La figura gialla e quella azzurra sono EQUIVALENTI"
                            Dim testof4 As Object = "La figura gialla e quella viola sono EQUIVALENTI"
                            Dim testof5 As Object = "La figura gialla e quella verde sono EQUIVALENTI"
                            Dim testof6 As Object = "La figura azzurra e quella viola sono EQUIVALENTI"

                            vet_lx = {400}
                            vet_st = {30}

                            vet_sdx = Game.calc_posx(80, 270, 4, 1)
                            ' Four cards in one column, in the same order as ris.
                            vet_sy = Game.calc_posy(480, 30, 4, 1)
                            ris = {testof3, testof4, testof5, testof6}
                            vl = 10
                            Call prep_cb.p_c_6(vet_st, vet_lx, vet_sdx, vet_sy, vl, ris)
                            ' Card 2, "gialla e viola", is the expected answer; its index follows
                            ' ris order.
                            Call att_risp.att_risposta_c(2, True)

                    End Select
                Case Is > 1
                    ' Re-entry repeats the single index 2. att_risposta_c takes one index, while
                    ' the earlier question screens use att_risposte_c with an array.
                    Call att_risp.att_risposta_c(2, True)
            End Select
        End If

        Return
    End Sub
    ''' <summary>
    ''' Three grid figures and three cards with one expected answer, following esercizio10's flow.
    ''' Before placing the cards it hides the label of figure 1 and six l3_t entries.
    ''' </summary>
    Private Sub esercizio11()

        Dim testo, mark, val, nt As Object
        Dim r, c As Object
        Dim b As Boolean


        If CurrentExercise = 1 Then
            c = sotto_es
            Select Case c
                Case 1
                    val = Game.memorizza(, , , , , , , , , , , True)
                    nt = Game.memorizza(, , , , , , , , , , , , , True)
                    Select Case val
                        Case "inizio"

                            testo = "Quali di queste figure sono equivalenti? " &
                             "Scegli la giusta risposta."
                            mark = ""
                            Call prep_cons.p_cons8(testo, 110, 14, 12, 1, True, mark, 1)

                            'figina 1
                            Dim x, y, l, a, col_p As Object
                            Dim dimr As Object

                            x = 20
                            y = 150
                            l = 35
                            a = 6
                            dimr = 6
                            col_p = Color.GreenYellow
                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(1).SendToBack()
                            ' Only figure 1's label is hidden; the labels of figures 2 and 3 stay
                            ' visible.
                            SetTwoLabels(1).visible = False
                            l3_t(5).BackColor = Color.Red
                            l3_t(5).BackColor = Color.Red
                            l3_t(5).BackColor = Color.Red
                            l3_t(5).BackColor = Color.Red
                            l3_t(5).BackColor = Color.Red
                            l3_t(5).BackColor = Color.Red

                            'figina 2
                            x = 20
                            y = 400
                            l = 35
                            a = 14
                            dimr = 2
                            col_p = Color.Yellow

                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(2).SendToBack()

                            'figina 3
                            x = 300
                            y = 150
                            l = 35
                            a = 5
                            dimr = 6
                            col_p = Color.Magenta
                            Call prep_disegno.prep_rettangolo_con_reticolo(x, y, l, a, dimr, col_p)
                            Call SetTwoLabels(3).SendToBack()
                            ' The hidden entries come in pairs six indexes apart (5–6, 11–12,
                            ' 17–18). They are hidden only after all three figures have been
                            ' drawn.
                            l3_t(5).Visible = False
                            l3_t(6).Visible = False

                            l3_t(11).Visible = False
                            l3_t(12).Visible = False

                            l3_t(17).Visible = False
                            l3_t(18).Visible = False

                            'cartellini
                            Dim vet_lx, vet_st, vet_sy, vet_sdx, ris, vl As Object

                            ' Three cards here, with colour pairings different from esercizio10,
                            ' so index 3 refers to a different pair than it did there.
                            Dim testof3 As Object = "La figura gialla e quella viola sono EQUIVALENTI"
                            Dim testof4 As Object = "La figura gialla e quella verde sono EQUIVALENTI"
                            Dim testof5 As Object = "La figura verde e quella viola sono EQUIVALENTI"

                            vet_lx = {400}
                            vet_st = {30}

                            ' Three cards in one column, in ris order.
                            vet_sdx = Game.calc_posx(80, 270, 3, 1)
                            vet_sy = Game.calc_posy(480, 30, 3, 1)
                            ris = {testof3, testof4, testof5}
                            vl = 10
                            Call prep_cb.p_c_6(vet_st, vet_lx, vet_sdx, vet_sy, vl, ris)
                            ' Card 3, "verde e viola", is the expected answer; reordering ris
                            ' changes which index is right.
                            Call att_risp.att_risposta_c(3, True)
                    End Select

                Case Is > 1
                    Call att_risp.att_risposta_c(3, True)
            End Select
        End If

        Return
    End Sub
    ''' <summary>
    ''' Returns without drawing anything. prep_int gives this exercise a part count of 0 in
    ''' eserc(12).
    ''' </summary>
    Private Sub esercizio12()
        Return
    End Sub

End Module
