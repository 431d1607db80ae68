''' <summary>
''' Runs nine short arithmetic exercises on dividing by 10: dropping a final zero, putting a decimal
''' comma before the last digit, and moving a comma one place left. prep_int fills the per-exercise
''' step table eserc, sets ult_eserc and resets the position counters esercx, CurrentExercise and
''' sotto_es, then hands over to prep_intervento. ritorno, reached from inizio or ritorno_int,
''' writes how many exercises remain into conta_es and dispatches on esercx to one esercizioNN
''' routine, which branches again on CurrentExercise and then sotto_es. In sub-step 1, and only when
''' memorizza returns "inizio", a step shows a prompt through p_cons8, draws labels or buttons, and
''' passes the expected answers to att_scrivi_tab_t_3 or att_risposta_c; any later sub-step calls
''' the same routine with zeros. Apart from prep_int, nothing in this module changes esercx,
''' CurrentExercise or sotto_es; it only reads them.
''' </summary>
Module ExerciseRunner2
    ''' <summary>
    ''' Exercise 1 has three steps, matching eserc(1) = 3 in prep_int: step 1 asks the student to
    ''' retype 320 without its final zero, and steps 2 and 3 ask which place value the hundreds and
    ''' the tens moved to. Every step reads the same globals, so the routine draws only the screen
    ''' for the current CurrentExercise and sotto_es pair and returns.
    ''' </summary>
    Private Sub esercizio01()

        ' CurrentExercise picks the step; a value with no matching Case, such as 4 here, falls
        ' through and draws nothing.
        Select Case CurrentExercise
            Case Is = 1
                ' sotto_es 1 builds the step; any larger value takes the branch that passes zeros
                ' instead of answers.
                Select Case sotto_es
                    Case Is = 1
                        ' Every argument except the twelfth, True, is left at its default. The
                        ' returned string is tested on the next line, and any value other than
                        ' "inizio" skips the whole build, so calling this routine again in the
                        ' same sub-step adds no second set of widgets.
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' Step 1 prompt. It asks the student to copy the left label's number
                            ' into the right label without the trailing zero and then press Invio.
                            Dim testo_cons = "Scrivi nell'etichetta di destra lo stesso numero dell'etichetta di sinistra togliendo lo zero finale e poi premi 'Invio'."
                            ' Steps where the student types into a label pass spieg_scrivi_tab_t_3
                            ' as the status text, and the multiple-choice steps pass an empty
                            ' string.
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            ' Label and button steps call p_cons8 with 14, 12, 8 and a final 2;
                            ' the table steps in exercises 3, 6 and 9 use 12, 10, 3 and a final 1.
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            ' ord_lab and col_lab are one-element arrays, even though two labels
                            ' are drawn below.
                            Dim ord_lab = {120}
                            Dim col_lab = {50}
                            ' The last two arguments of calc_posx and calc_posy multiply to the
                            ' number of items laid out: 1 × 2 gives the two positions used by
                            ' testo_lab.
                            Dim posx = calc_posx(110, 150, 1, 2)
                            Dim posy = calc_posy(170, 38, 1, 2)
                            ' Entry 1 is the number to transform and entry 2 starts empty for the
                            ' student's answer. That second slot is the column 2 that sotto_col
                            ' names below.
                            Dim testo_lab = {"320", ""}
                            ' The size scales with FontScale: 24 points at a scale of 1, 30 points
                            ' at 1.25.
                            Dim font_l = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            ' Yellow goes in f_col and black in testo_col, each as the only entry
                            ' of its array; they are passed to p_t8 with the other one-element
                            ' arrays.
                            Dim f_col = {Color.Yellow}
                            Dim testo_col = {Color.Black}
                            ' p_t8 takes the label texts third and the positions after them, which
                            ' is a different order from p_t_7 in the table exercises.
                            p_t8(col_lab, ord_lab, testo_lab, posx, posy, f_col, testo_col, font_l)
                            ' sotto_col and risp run in parallel: sotto_col(i) names the column
                            ' whose expected text is risp(i), so both arrays need the same length.
                            Dim sotto_col = {2}
                            ' 320 ÷ 10 = 32, which is 320 with its final zero removed.
                            Dim risp = {"32"}
                            ' The label steps pass t8_t as the target, while the ten-row table
                            ' steps pass TableData.
                            att_scrivi_tab_t_3(risp, sotto_col, t8_t, True) ' attiva scrivi nei tb delle variabili c1_r1 e risp_c1
                        End If

                    ' Every sub-step after the first sends zeros in place of answers, columns and
                    ' target, and builds nothing.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select


            ' Step 2 asks the multiple-choice follow-up to step 1: the 3 hundreds of 320 are 3
            ' tens in 32.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' Question text for step 2. It asks what the 3 hundreds of 320 became
                            ' once the zero was removed.
                            Dim testo_cons = "Togliendo uno zero il numero è cambiato. Prima c'erano 3 centinaia  e adesso che cosa sono diventate le 3 centinaia?"
                            ' An empty string means no status message is shown in a
                            ' multiple-choice step.
                            Dim testo_lab = "" ' nessun messaggio stato
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_lab, 2)

                            ' Three options, one per button. The correct one, "3 decine", is in
                            ' position 1.
                            Dim testo_bott = {"3 decine", "3 centinaia", "3 unità"}

                            ' Both names are declared As Object and receive the position lists
                            ' computed below.
                            Dim posiz_x, posiz_y As Object
                            ' ord_bott and col_bott each hold a single value, passed to p_c_6
                            ' along with the three button positions.
                            Dim ord_bott = {180}
                            Dim col_bott = {60}
                            ' calc_posx and calc_posy end in 1 and 3, so 1 × 3 gives three
                            ' positions, one for each entry of testo_bott.
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            ' lab_bott points to the same array as testo_bott, because VB arrays
                            ' are reference types; no copy is made.
                            Dim lab_bott = testo_bott
                            ' The size is passed as a plain number, whereas the label steps pass a
                            ' ready-made Font scaled by FontScale.
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' The first argument is the 1-based position of the correct option in
                            ' testo_bott: 1 for "3 decine". Every multiple-choice step in this
                            ' module follows this pattern, so reordering the options means
                            ' changing this number too.
                            att_risposta_c(1, True)

                        End If
                    ' Later sub-steps call att_risposta_c with zeros, matching how the typing
                    ' steps call att_scrivi_tab_t_3.
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 3 moves from hundreds to tens: the 2 tens of 320 are 2 units in 32.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' Question text for step 3, about what the 2 tens of 320 became.
                            Dim testo_cons = "Prima c'erano 2 decine  e adesso che cosa sono diventate le due decine?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            ' ct is indexed from 1 here, and ct(1) to ct(3) are hidden before the
                            ' buttons are created. Step 2 of this exercise has no such loop.
                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next


                            ' The correct option, "2 unità", is in position 3.
                            Dim testo_bott = {"2 decine", "2 centinaia", "2 unità"}

                            Dim posiz_x, posiz_y As Object
                            ' Declared without a type or initialiser, so both are Object and take
                            ' the arrays assigned on the next two lines. Step 2 instead lets the
                            ' initialiser infer the type; the values are the same.
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            ' These are the same three positions as step 2, so the buttons appear
                            ' in the same places.
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            ' This is the same 18-point size used for every short place-value
                            ' option.
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' The argument is 3 because "2 unità" is the third option. It is the
                            ' only multiple-choice step in the module whose correct answer is not
                            ' in position 1.
                            att_risposta_c(3, True)

                        End If
                    ' Once past sub-step 1, step 3 only calls att_risposta_c with zeros.
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2 repeats exercise 1 with 5430 and adds two steps, five in all to match eserc(2) =
    ''' 5. Step 1 is typed, steps 2 to 4 trace the thousands, hundreds and tens, and step 5 asks for
    ''' the general rule.
    ''' </summary>
    Private Sub esercizio02()

        ' Each Case below is one step, numbered 1 to 5; any other value of CurrentExercise draws
        ' nothing.
        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1
                        ' Only the string "inizio" from this call leads to the build below.
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt is the same as in exercise 1; only the number in the
                            ' labels changes.
                            Dim testo_cons = "Scrivi nell'etichetta di destra lo stesso numero dell'etichetta di sinistra togliendo lo zero finale e poi premi 'Invio'."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            Dim ord_lab = {120}
                            Dim col_lab = {50}
                            ' 1 × 2 positions give one place for the given number and one for the
                            ' answer.
                            Dim posx = calc_posx(110, 150, 1, 2)
                            Dim posy = calc_posy(170, 38, 1, 2)
                            ' Four digits this time, so the answer keeps three of them.
                            Dim testo_lab = {"5430", ""}
                            Dim font_l = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            ' Declared untyped, so both are Object holding the colour arrays
                            ' assigned next.
                            Dim f_col, testo_col
                            f_col = {Color.Yellow}
                            testo_col = {Color.Black}
                            p_t8(col_lab, ord_lab, testo_lab, posx, posy, f_col, testo_col, font_l)
                            ' Column 2 is the initially empty right-hand label.
                            Dim sotto_col = {2}
                            ' 5430 ÷ 10 = 543.
                            Dim risp = {"543"}
                            att_scrivi_tab_t_3(risp, sotto_col, t8_t, True) ' attiva scrivi nei tb delle variabili c1_r1 e risp_c1
                        End If

                    ' Later sub-steps pass zeros and build nothing.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 2: the 5 thousands of 5430 are 5 hundreds in 543.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' Question text for step 2, about the 5 thousands.
                            Dim testo_cons = "Togliendo uno zero il numero è cambiato. Prima c'erano 5 migliaia  e adesso che cosa sono diventate le 5 migliaia?"
                            Dim testo_tab = "" ' nessun messaggio stato
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)
                            ' Only ct(1) and ct(2) are hidden in this step. Steps 3 to 5 hide
                            ' ct(1) to ct(3).
                            For LoopIndex = 1 To 2 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' The correct option, "5 centinaia", comes first, which is why
                            ' att_risposta_c receives 1.
                            Dim testo_bott = {"5 centinaia", "5 decine", "5 migliaia"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott = {180}
                            Dim col_bott = {60}
                            ' This is the same layout of three buttons as in exercise 1.
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)

                            ' 1 is the position of "5 centinaia" in testo_bott.
                            att_risposta_c(1, True)

                        End If

                    ' Sub-steps after the first pass zeros.
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 3: the 4 hundreds of 5430 are 4 tens in 543.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 4 centinaia  e adesso che cosa sono diventate le  4 centinaia?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            ' ct(1) to ct(3) are hidden before the buttons are drawn.
                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "4 decine" is the correct option and sits first.
                            Dim testo_bott = {"4 decine", "4 centinaia", "4 unità"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 matches "4 decine" in position 1.
                            att_risposta_c(1, True)

                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4: the 3 tens of 5430 are 3 units in 543.
            Case Is = 4
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 3 decine e adesso che cosa sono diventate le 3 decine?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' The options are in a different order from step 3, but the correct "3
                            ' unità" is still first.
                            Dim testo_bott = {"3 unità", "3 decine", "3 centinaia"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 is the position of "3 unità".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 5 asks for the rule behind steps 1 to 4: removing the final zero makes the
            ' number 10 times smaller.
            Case Is = 5
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Se ad un numero togliamo lo zero finale, cosa succede a questo numero?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' Full-sentence options; the correct "Diventa 10 volte più piccolo."
                            ' is first.
                            Dim testo_bott = {"Diventa 10 volte più piccolo.", "Diventa 10 volte più grande.", "Rimane uguale."}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            ' Size 12 instead of 18, as in the other steps whose options are whole
                            ' sentences.
                            Dim font_b = 12
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "Diventa 10 volte più piccolo.".
                            att_risposta_c(1, True)
                        End If

                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3 has a single step, matching eserc(3) = 1. It shows ten divisions by 10 with the
    ''' first one already solved and expects nine typed answers.
    ''' </summary>
    Private Sub esercizio03()

        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    ' Sub-step 1 builds the table; any later sub-step passes zeros.
                    Case Is = 1

                        ' This routine reads only key_tab from memorizza, and its value alone
                        ' decides whether the table is built.
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' scarica_es is called only in the first step of the table exercises
                            ' (3, 6 and 9), before the prompt and the ten-row table are built.
                            scarica_es()
                            ' vbCr splits the prompt into the rule and the instruction on separate
                            ' lines.
                            Dim testo_cons = "Togliendo lo zero finale ad un numero intero, esso diventa 10 volte più piccolo, cioè viene diviso per 10." & vbCr &
                                "Esegui dunque le seguenti divisioni per 10."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            ' These are the table-layout arguments for p_cons8, shared by every
                            ' step of exercises 3, 6 and 9.
                            p_cons8(testo_cons, 110, 12, 10, 3, True, testo_tab, 1)


                            ' ord_lab 200 is the same in all three table exercises, while col_lab
                            ' is 45 here and 35 in exercises 6 and 9.
                            Dim ord_lab = {200}
                            Dim col_lab = {45}
                            ' 10 × 1 gives ten positions, one per entry of testo_lab.
                            Dim posx = calc_posx(150, 50, 10, 1)
                            Dim posy = calc_posy(130, 40, 10, 1)
                            Dim f_col = {Color.Yellow}
                            ' Entry 1 is a solved example and the other nine end at "=" for the
                            ' student to complete. Their order fixes the column numbers used
                            ' below: "1350:10=" is column 2 and "2000:10=" is column 10.
                            Dim testo_lab = {"120:10=12", "1350:10=", "450:10=", "1650:10=", "400:10=", "700:10=", "4500:10=", "14500:10=", "100:10=", "2000:10="}
                            ' The size is a plain number, as with the buttons, rather than a Font
                            ' object.
                            Dim font_l = 14
                            ' p_t_7 takes positions before texts, the opposite order from p_t8.
                            p_t_7(col_lab, ord_lab, posx, posy, testo_lab, font_l, f_col)
                            ' Nine columns, 2 to 10. Column 1 is left out because it holds the
                            ' worked example.
                            Dim sotto_col = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            ' Paired with sotto_col by position: column 2, 1350 ÷ 10, expects
                            ' "135"; column 6, 400 ÷ 10, expects "40"; column 10, 2000 ÷ 10,
                            ' expects "200".
                            Dim risp = {"135", "45", "165", "40", "70", "450", "1450", "10", "200"}
                            ' TableData is the target for the ten-row table, in place of t8_t in
                            ' the two-label steps.
                            att_scrivi_tab_t_3(risp, sotto_col, TableData, True) ' attiva scrivi nei tb delle variabili 
                        End If
                    ' Any later sub-step passes zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 4 has four steps, matching eserc(4) = 4. It takes 432 to 43,2 by putting a comma
    ''' before the last digit, then traces the hundreds, tens and units.
    ''' </summary>
    Private Sub esercizio04()

        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1


                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt names the 3 because the comma goes right after it in 432.
                            Dim testo_cons = "Scrivi nell'etichetta di destra lo stesso numero dell'etichetta di sinistra mettendo la virgola all'ultima cifra, cioè dopo il 3 e poi premi 'Invio'."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            Dim ord_lab = {120}
                            Dim col_lab = {50}
                            ' Same two-label layout as exercises 1 and 2.
                            Dim posx = calc_posx(110, 150, 1, 2)
                            Dim posy = calc_posy(170, 38, 1, 2)
                            ' 432 has no final zero, so this time a comma is added instead of a
                            ' digit being removed.
                            Dim testo_lab = {"432", ""}
                            Dim font_l = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            Dim f_col, testo_col
                            f_col = {Color.Yellow}
                            testo_col = {Color.Black}
                            p_t8(col_lab, ord_lab, testo_lab, posx, posy, f_col, testo_col, font_l)
                            Dim sotto_col = {2}
                            ' The answer is written with a comma as decimal separator, the same
                            ' way it appears in the prompt: 432 ÷ 10 = 43,2.
                            Dim risp = {"43,2"}
                            att_scrivi_tab_t_3(risp, sotto_col, t8_t, True) ' attiva scrivi nei tb delle variabili c1_r1 e risp_c1
                        End If

                    ' Sub-steps after the first pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 2: the 4 hundreds of 432 are 4 tens in 43,2.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Mettendo la virgola il numero è cambiato. Prima c'erano 4 centinaia  e adesso che cosa sono diventate le 4 centinaia?"
                            Dim testo_tab = "" ' nessun messaggio stato
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)
                            ' Only two ct boxes are hidden in step 2, as in the other step-2
                            ' screens.
                            For LoopIndex = 1 To 2 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' The correct option, "4 decine", is first.
                            Dim testo_bott = {"4 decine", "4 unità", "4 decimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott = {180}
                            Dim col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)

                            ' 1 matches "4 decine".
                            att_risposta_c(1, True)

                        End If

                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 3: the 3 tens of 432 are 3 units in 43,2.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 3 decine  e adesso che cosa sono diventate le 3 decine?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "3 unità" is correct and first.
                            Dim testo_bott = {"3 unità", "3 decine", "3 decimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "3 unità".
                            att_risposta_c(1, True)
                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4 reaches the decimal part: the 2 units of 432 are 2 tenths in 43,2.
            Case Is = 4
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 2 unità  e adesso che cosa sono diventate le 2 unità?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "2 decimi" is the correct option and comes first.
                            Dim testo_bott = {"2 decimi", "2 unità", "2 centesimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 is the position of "2 decimi".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercise 5 repeats exercise 4 with the four-digit 7531 and has six steps, matching eserc(5)
    ''' = 6. Step 1 is typed, steps 2 to 5 follow each digit down one place value, and step 6 asks
    ''' for the rule.
    ''' </summary>
    Private Sub esercizio05()

        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1


                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt is the same as exercise 4's, including "dopo il 3", even
                            ' though the last digit of 7531 is 1.
                            Dim testo_cons = "Scrivi nell'etichetta di destra lo stesso numero dell'etichetta di sinistra mettendo la virgola all'ultima cifra, cioè dopo il 3 e poi premi 'Invio'."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            Dim ord_lab = {120}
                            Dim col_lab = {50}
                            Dim posx = calc_posx(110, 150, 1, 2)
                            Dim posy = calc_posy(170, 38, 1, 2)
                            ' The number 7531 is shown on the left; the right-hand label is empty.
                            Dim testo_lab = {"7531", ""}
                            Dim font_l = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            Dim f_col, testo_col
                            f_col = {Color.Yellow}
                            testo_col = {Color.Black}
                            p_t8(col_lab, ord_lab, testo_lab, posx, posy, f_col, testo_col, font_l)
                            Dim sotto_col = {2}
                            ' 7531 ÷ 10 = 753,1.
                            Dim risp = {"753,1"}
                            att_scrivi_tab_t_3(risp, sotto_col, t8_t, True) ' attiva scrivi nei tb delle variabili c1_r1 e risp_c1
                        End If

                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 2: the 7 thousands of 7531 are 7 hundreds in 753,1.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Mettendo la virgola il numero è cambiato. Prima c'erano 7 migliaia  e adesso che cosa sono diventate le 7 migliaia?"
                            Dim testo_tab = "" ' nessun messaggio stato
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)
                            For LoopIndex = 1 To 2 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "7 centinaia" is correct and first.
                            Dim testo_bott = {"7 centinaia", "7 decine", "7 unità"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott = {180}
                            Dim col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)

                            ' 1 matches "7 centinaia".
                            att_risposta_c(1, True)

                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 3: the 5 hundreds of 7531 are 5 tens in 753,1.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 5 centinaia  e adesso che cosa sono diventate le 5 centinaia?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "5 decine" is the first and correct option.
                            Dim testo_bott = {"5 decine", "5 unità", "5 decimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "5 decine".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4: the 3 tens of 7531 are 3 units in 753,1.
            Case Is = 4
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 3 decine e adesso che cosa sono diventate le 3 decine?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "3 unità" is correct and first.
                            Dim testo_bott = {"3 unità", "3 decine", "3 decimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "3 unità".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 5: the 1 unit of 7531 is 1 tenth in 753,1.
            Case Is = 5
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'era 1 unità  e adesso che cosa è diventa 1 unità?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "1 decimo" is correct and in position 1.
                            Dim testo_bott = {"1 decimo", "1 unità", "1 centesimo"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            ' Size 12 here even though the options are short, unlike the 18 used
                            ' in steps 2 to 4.
                            Dim font_b = 12
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)

                            ' 1 matches "1 decimo".
                            att_risposta_c(1, True)
                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 6 asks for the rule behind steps 1 to 5: adding the comma makes the number 10
            ' times smaller.
            Case Is = 6
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Se ad un numero intero mettiamo la virgola all'ultima cifra, cosa succede a questo numero?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' These are the same three sentences as exercise 2 step 5, with the
                            ' correct one first.
                            Dim testo_bott = {"Diventa 10 volte più piccolo.", "Diventa 10 volte più grande.", "Rimane uguale."}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 12
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "Diventa 10 volte più piccolo.".
                            att_risposta_c(1, True)
                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 6 has two steps, matching eserc(6) = 2. Step 1 builds a ten-row table of integers
    ''' divided by 10 and asks for seven results, and step 2 asks for the last two, whose results
    ''' need a leading zero.
    ''' </summary>
    Private Sub esercizio06()

        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1

                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' scarica_es runs before the table is built, as in exercises 3 and 9.
                            ' Step 2 below does not call it.
                            scarica_es()
                            ' The rule stated here is the one from exercises 4 and 5, now applied
                            ' to a table.
                            Dim testo_cons = "Mettendo la virgola all'ultima cifra di un numero intero, esso diventa 10 volte più piccolo, cioè viene diviso per 10." & vbCr &
                                "Esegui dunque le seguenti divisioni per 10."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 12, 10, 3, True, testo_tab, 1)


                            ' Declared without a type, so posx and posy are Object holding the
                            ' calc results.
                            Dim posx, posy
                            Dim ord_lab = {200}
                            ' The column value is 35 here, narrower than the 45 used in exercise
                            ' 3.
                            Dim col_lab = {35}
                            posx = calc_posx(150, 50, 10, 1)
                            ' 10 × 1 gives ten rows, one per entry of testo_lab.
                            posy = calc_posy(130, 40, 10, 1)
                            Dim f_col = {Color.Yellow}
                            ' Entry 1, "125:10=12,5", is the worked example. Entries 9 and 10,
                            ' "3:10=" and "7:10=", are not answered in this step; step 2 handles
                            ' them.
                            Dim testo_lab = {"125:10=12,5", "1357:10=", "456:10=", "1652:10=", "403:10=", "705:10=", "4506:10=", "14507:10=", "3:10=", "7:10="}
                            Dim font_l = 14
                            p_t_7(col_lab, ord_lab, posx, posy, testo_lab, font_l, f_col)
                            ' Columns 2 to 8 give seven answers; columns 9 and 10 are left for
                            ' step 2.
                            Dim sotto_col = {2, 3, 4, 5, 6, 7, 8}
                            ' Matches sotto_col by position: column 2, 1357 ÷ 10, expects "135,7";
                            ' column 6, 403 ÷ 10, expects "40,3".
                            Dim risp = {"135,7", "45,6", "165,2", "40,3", "70,5", "450,6", "1450,7"}
                            att_scrivi_tab_t_3(risp, sotto_col, TableData, True) ' attiva scrivi nei tb delle variabili
                        End If
                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 2 builds no labels and does not call scarica_es. Its columns 9 and 10 are the
            ' last two entries laid out in step 1.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt gives the leading-zero rule with the example 3:10=0,3.
                            Dim testo_cons = "Attenzione: in queste due ultime divisioni se mettiamo la virgola prima dell'ultima cifra bisogna metterci davanti uno zero, cioè 3:10=0,3."

                            Dim testo_tab = spieg_scrivi_tab_t_3
                            ' The table layout for p_cons8 is kept from step 1.
                            p_cons8(testo_cons, 110, 12, 10, 3, True, testo_tab, 1)

                            ' These are the two rows left out of step 1.
                            Dim sotto_col = {9, 10}
                            ' 3 ÷ 10 = 0,3 and 7 ÷ 10 = 0,7. Each answer needs a zero before the
                            ' comma, which is why these rows get their own step.
                            Dim risp = {"0,3", "0,7"}
                            att_scrivi_tab_t_3(risp, sotto_col, TableData, True) ' attiva scrivi nei tb delle variabili
                        End If
                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Exercise 7 has four steps, matching eserc(7) = 4. It moves the comma of 43,2 one place left
    ''' to 4,32 and then traces the tens, units and tenths.
    ''' </summary>
    Private Sub esercizio07()

        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1

                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt names the 4 because the comma moves to just after it.
                            Dim testo_cons = "Scrivi nell'etichetta di destra lo stesso numero dell'etichetta di sinistra spostando la virgola di un posto verso sinistra, cioè dopo il 4 e poi premi 'Invio'."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            Dim ord_lab = {120}
                            Dim col_lab = {50}
                            Dim posx = calc_posx(110, 150, 1, 2)
                            Dim posy = calc_posy(170, 38, 1, 2)
                            ' The starting value, 43,2, is the result of exercise 4.
                            Dim testo_lab = {"43,2", ""}
                            Dim font_l = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            Dim f_col, testo_col
                            f_col = {Color.Yellow}
                            testo_col = {Color.Black}
                            p_t8(col_lab, ord_lab, testo_lab, posx, posy, f_col, testo_col, font_l)
                            Dim sotto_col = {2}
                            ' 43,2 ÷ 10 = 4,32.
                            Dim risp = {"4,32"}
                            att_scrivi_tab_t_3(risp, sotto_col, t8_t, True) ' attiva scrivi nei tb delle variabili c1_r1 e risp_c1
                        End If

                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 2: the 4 tens of 43,2 are 4 units in 4,32.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Spostando la virgola il numero è cambiato. Prima c'erano 4 decine  e adesso che cosa sono diventate le 4 decine?"
                            Dim testo_tab = "" ' nessun messaggio stato
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)
                            For LoopIndex = 1 To 2 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "4 unità" is correct and in position 1.
                            Dim testo_bott = {"4 unità", "4 decine", "4 decimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott = {180}
                            Dim col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)

                            ' 1 matches "4 unità".
                            att_risposta_c(1, True)

                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 3: the 3 units of 43,2 are 3 tenths in 4,32.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 3 unità  e adesso che cosa sono diventate le 3 unità?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "3 decimi" is correct and first.
                            Dim testo_bott = {"3 decimi", "3 unità", "3 centesimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "3 decimi".
                            att_risposta_c(1, True)
                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4: the 2 tenths of 43,2 are 2 hundredths in 4,32.
            Case Is = 4
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 2 decimi  e adesso che cosa sono diventati i 2 decimi?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "2 centesimi" is correct and first.
                            Dim testo_bott = {"2 centesimi", "2 decimi", "2 unità"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 matches "2 centesimi".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercise 8 has six steps, matching eserc(8) = 6. It takes 753,1 to 75,31, follows each digit
    ''' down one place value in steps 2 to 5, and asks for the rule in step 6.
    ''' </summary>
    Private Sub esercizio08()

        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1


                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt names the 5 because the comma moves to just after it in
                            ' 753,1.
                            Dim testo_cons = "Scrivi nell'etichetta di destra lo stesso numero dell'etichetta di sinistra spostando la virgola di un posto verso sinistra, cioè dopo il 5  e poi premi 'Invio'."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            Dim ord_lab = {120}
                            Dim col_lab = {50}
                            Dim posx = calc_posx(110, 150, 1, 2)
                            Dim posy = calc_posy(170, 38, 1, 2)
                            ' The starting value, 753,1, is the result of exercise 5.
                            Dim testo_lab = {"753,1", ""}
                            Dim font_l = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                            Dim f_col, testo_col
                            f_col = {Color.Yellow}
                            testo_col = {Color.Black}
                            p_t8(col_lab, ord_lab, testo_lab, posx, posy, f_col, testo_col, font_l)
                            Dim sotto_col = {2}
                            ' 753,1 ÷ 10 = 75,31.
                            Dim risp = {"75,31"}
                            att_scrivi_tab_t_3(risp, sotto_col, t8_t, True) ' attiva scrivi nei tb delle variabili c1_r1 e risp_c1
                        End If

                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 2: the 7 hundreds of 753,1 are 7 tens in 75,31.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Spostando la virgola il numero è cambiato. Prima c'erano 7 centinaia  e adesso che cosa sono diventate le 7 centinaia?"
                            Dim testo_tab = "" ' nessun messaggio stato
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)
                            For LoopIndex = 1 To 2 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "7 decine" is correct and first.
                            Dim testo_bott = {"7 decine", "7 unità", "7 centinaia"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott = {180}
                            Dim col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)

                            ' 1 points to "7 decine".
                            att_risposta_c(1, True)

                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 3: the 5 tens of 753,1 are 5 units in 75,31.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 5 decine  e adesso che cosa sono diventate le 5 decine?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "5 unità" is correct and first.
                            Dim testo_bott = {"5 unità", "5 decine", "5 decimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 matches "5 unità".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 4: the 3 units of 753,1 are 3 tenths in 75,31.
            Case Is = 4
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'erano 3 unità  e adesso che cosa sono diventate le 3 unità?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "3 decimi" is correct and first.
                            Dim testo_bott = {"3 decimi", "3 unità", "3 centesimi"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 18
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "3 decimi".
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select

            ' Step 5: the 1 tenth of 753,1 is 1 hundredth in 75,31.
            Case Is = 5
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Prima c'era 1 decimo e adesso che cosa è diventato 1 decimo?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' "1 centesimo" is correct and in position 1.
                            Dim testo_bott = {"1 centesimo", "1 unità", "1 decimo"}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            ' Size 12, as in exercise 5 step 5, although the options are short.
                            Dim font_b = 12
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)

                            ' 1 matches "1 centesimo".
                            att_risposta_c(1, True)
                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            ' Step 6 asks for the rule with decimal numbers: moving the comma one place left makes
            ' the number 10 times smaller.
            Case Is = 6
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        Dim key_lab = memorizza(,,,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            Dim testo_cons = "Se  spostiamo di un posto verso sinistra la virgola di un numero decimale, cosa succede a questo numero?"
                            Dim testo_tab = ""
                            p_cons8(testo_cons, 110, 14, 12, 8, True, testo_tab, 2)

                            For LoopIndex = 1 To 3 ' nasconde le casella del testo associato al tab_c
                                ct(LoopIndex).visible = False
                            Next
                            ' These are the same three sentences as the other rule steps, with the
                            ' correct one first.
                            Dim testo_bott = {"Diventa 10 volte più piccolo.", "Diventa 10 volte più grande.", "Rimane uguale."}

                            Dim posiz_x, posiz_y As Object
                            Dim ord_bott, col_bott
                            ord_bott = {180}
                            col_bott = {60}
                            posiz_x = calc_posx(5, 180, 1, 3)
                            posiz_y = calc_posy(230, 60, 1, 3)
                            Dim lab_bott = testo_bott
                            Dim font_b = 12
                            ' crea tre pulsanti ( 1 gruppo di caselle)
                            p_c_6(col_bott, ord_bott, posiz_x, posiz_y, font_b, lab_bott)
                            ' 1 points to "Diventa 10 volte più piccolo.".
                            att_risposta_c(1, True)
                        End If

                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 9 has three steps, matching eserc(9) = 3. Step 1 builds a ten-row table of decimals
    ''' divided by 10 and asks for seven results. Steps 2 and 3 each ask for one of the last two
    ''' rows, which need one and then two zeros after the comma is moved.
    ''' </summary>
    Private Sub esercizio09()

        Select Case CurrentExercise
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1

                        Dim key_tab = memorizza(,,,,,,,,,,, True)

                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' scarica_es runs before the table is built; steps 2 and 3 reuse the
                            ' table and do not call it.
                            scarica_es()
                            Dim testo_cons = "Se spostiamo di un posto verso sinistra la virgola di un numero decimale, esso diventa 10 volte più piccolo, cioè viene diviso per 10." & vbCr &
                                "Esegui dunque le seguenti divisioni per 10."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 12, 10, 3, True, testo_tab, 1)


                            Dim posx, posy
                            Dim ord_lab = {200}
                            ' The column value is 35, the same as exercise 6.
                            Dim col_lab = {35}
                            posx = calc_posx(150, 50, 10, 1)
                            posy = calc_posy(130, 40, 10, 1)
                            Dim f_col = {Color.Yellow}
                            ' Entry 1, "12,5:10=1,25", is the worked example. Entry 9, "2,3:10=",
                            ' is answered in step 2 and entry 10, "0,7:10=", in step 3.
                            Dim testo_lab = {"12,5:10=1,25", "135,7:10=", "45,6:10=", "165,2:10=", "40,3:10=", "70,5:10=", "450,6:10=", "1450,7:10=", "2,3:10=", "0,7:10="}
                            Dim font_l = 14
                            p_t_7(col_lab, ord_lab, posx, posy, testo_lab, font_l, f_col)
                            ' Columns 2 to 8 give seven answers; columns 9 and 10 are handled one
                            ' per later step.
                            Dim sotto_col = {2, 3, 4, 5, 6, 7, 8}
                            ' Paired by position with sotto_col: column 2, 135,7 ÷ 10, expects
                            ' "13,57". Column 6, 40,3 ÷ 10, expects "4,03", since moving the comma
                            ' places the 0 as the tenths digit.
                            Dim risp = {"13,57", "4,56", "16,52", "4,03", "7,05", "45,06", "145,07"}
                            att_scrivi_tab_t_3(risp, sotto_col, TableData, True) ' attiva scrivi nei tb delle variabili
                        End If

                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 2 covers only column 9 of the table built in step 1.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt gives the leading-zero rule with 2,3:10=0,23.
                            Dim testo_cons = "Attenzione: in questa divisione se mettiamo la virgola prima dell'ultima cifra bisogna metterci davanti uno zero, cioè 2,3:10=0,23."

                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 12, 10, 3, True, testo_tab, 1)

                            ' Column 9 holds "2,3:10=".
                            Dim sotto_col = {9}
                            ' 2,3 ÷ 10 = 0,23, with one zero added in front.
                            Dim risp = {"0,23"}
                            att_scrivi_tab_t_3(risp, sotto_col, TableData, True) ' attiva scrivi nei tb delle variabili
                        End If
                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            ' Step 3 covers only column 10, the last row of the table.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Dim key_tab = memorizza(,,,,,,,,,,, True)
                        If key_tab = "inizio" Then ' inizio=immissione dati
                            ' The prompt covers the case that needs a second zero: 0,7:10=0,07.
                            Dim testo_cons = "Attenzione: in questa divisione se mettiamo la virgola prima dell'ultima cifra bisogna metterci davanti un altro zero, cioè 0,7:10=0,07."
                            Dim testo_tab = spieg_scrivi_tab_t_3
                            p_cons8(testo_cons, 110, 12, 10, 3, True, testo_tab, 1)

                            ' Column 10 holds "0,7:10=".
                            Dim sotto_col = {10}
                            ' 0,7 ÷ 10 = 0,07: the existing zero stays and another is placed after
                            ' the comma.
                            Dim risp = {"0,07"}
                            att_scrivi_tab_t_3(risp, sotto_col, TableData, True) ' attiva scrivi nei tb delle variabili
                        End If

                    ' Later sub-steps pass zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' The body is empty: when esercx is 10, ritorno calls this routine and nothing is drawn.
    ''' prep_int sets eserc(10) to 0.
    ''' </summary>
    Private Sub esercizio10()


    End Sub
    ''' <summary>
    ''' The body is empty, and eserc(11) is 0; ritorno calls it when esercx is 11.
    ''' </summary>
    Private Sub esercizio11()


    End Sub
    ''' <summary>
    ''' The body is empty, and eserc(12) is 0; ritorno calls it when esercx is 12.
    ''' </summary>
    Private Sub esercizio12()


    End Sub

    ''' <summary>
    ''' Public entry point that checks whether MainForm.ResultPanel is visible. If it is hidden,
    ''' only p_schermo runs. If it is visible, the routine zeroes n_intervento, calls scarica_tutto,
    ''' then redraws the current step through ritorno using the esercx, CurrentExercise and sotto_es
    ''' values already set.
    ''' </summary>
    Public Sub inizio()


        ' vero holds True and is compared against the panel's visibility in the Else branch.
        Dim vero As Boolean = True
        ' The panel's Visible value is read once here and both tests below use it.
        Dim visibile = MainForm.ResultPanel.Visible
        If visibile = False Then
            ' With the panel hidden, only p_schermo runs; counters are untouched and no exercise
            ' is drawn.
            p_schermo()
        Else
            If visibile = vero Then

                ' n_intervento is reset before scarica_tutto and ritorno run.
                n_intervento = 0
                ' scarica_tutto runs before ritorno, so it is called before the current step is
                ' drawn again.
                scarica_tutto()

                ' ritorno redraws from the current counters; no counter is advanced here.
                ritorno()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Public setup for this set of exercises. It fills the per-exercise step counts, sets the last
    ''' exercise number, points every position counter at the first step of exercise 1, and only
    ''' then calls prep_intervento, so that routine runs after all of these globals have their
    ''' starting values.
    ''' </summary>
    Public Sub prep_int()

        ' Each eserc(n) equals the number of CurrentExercise branches in esercizio0n: 3, 5, 1, 4,
        ' 6, 2, 4, 6 and 3 for exercises 1 to 9. Adding or removing a step there means changing
        ' the matching entry here.
        eserc(1) = 3
        eserc(2) = 5
        eserc(3) = 1
        eserc(4) = 4
        eserc(5) = 6
        eserc(6) = 2
        eserc(7) = 4
        eserc(8) = 6
        eserc(9) = 3
        ' Zero steps for exercises 10 to 12, whose routines have empty bodies.
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the highest exercise with content. ritorno subtracts esercx from it to get
        ' the count shown in conta_es.
        ult_eserc = 9
        ' esercx picks which esercizioNN ritorno calls; 1 selects esercizio01.
        esercx = 1
        ' CurrentExercise 1 selects the first step inside that routine.
        CurrentExercise = 1
        ' sotto_es 1 is the sub-step that builds a screen. Any larger value takes the branch that
        ' passes zeros.
        sotto_es = 1
        ' sotto_sotto_es and NumberCount are reset here and not read anywhere else in this module.
        sotto_sotto_es = 1
        NumberCount = 0

        ' prep_intervento is called last, after every counter above has its starting value.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper that lets code outside the module reach the private ritorno and redraw the
    ''' current exercise step from the current counters.
    ''' </summary>
    Public Sub ritorno_int()


        ' Nothing is reset here, unlike inizio; ritorno uses the counters exactly as they stand.
        ritorno()

    End Sub
    ''' <summary>
    ''' Updates the remaining-exercises counter on MainForm and dispatches to the esercizioNN
    ''' routine selected by esercx. That routine then chooses its own step from CurrentExercise and
    ''' sotto_es.
    ''' </summary>
    Private Sub ritorno()
        ' The integer difference is converted to text on assignment. With ult_eserc = 9, esercx 1
        ' shows 8 and esercx 9 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Values 1 to 12 each call one routine. Any other value matches no Case, so nothing is
        ' drawn, but the counter above has already been updated.
        Select Case esercx
            Case Is = 1

                esercizio01()

            Case Is = 2

                esercizio02()

            Case Is = 3

                esercizio03()

            Case Is = 4

                esercizio04()

            Case Is = 5

                esercizio05()

            Case Is = 6

                esercizio06()

            Case Is = 7

                esercizio07()

            Case Is = 8

                esercizio08()

            Case Is = 9

                esercizio09()

            ' Cases 10 to 12 call routines with empty bodies, so nothing is drawn for them.
            Case Is = 10

                esercizio10()

            Case Is = 11

                esercizio11()

            Case Is = 12

                esercizio12()

        End Select


    End Sub

End Module
