' Runs a ten-screen exercise chosen by CurrentExercise, with each screen split into sub-steps by
' sotto_es. In sub-step 1, and only when memorizza(..., True) returns "inizio", a screen is set
' up: instructions are shown, grids and figures are drawn, and an att_ routine is called with the
' expected data. From sub-step 2 on, the same att_ routine is called with no arguments. Screens
' 1–4 plot twelve points on a small grid, join them, outline the closed figure and fill it;
' screens 5–8 repeat this with every coordinate doubled on a larger grid; screens 9 and 10 ask
' which statements comparing the two figures are true. A CurrentExercise outside 1–10, or a
' sotto_es below 1, matches no case, so the call does nothing.
Partial Module ExerciseModule6
    ''' <summary>
    ''' The point lists in screens 1, 3 and 4 must list the same vertices in the same order, and
    ''' those in screens 5, 7 and 8 must be exactly twice them. If the lists disagree, the figures
    ''' that are drawn, filled and checked no longer match the statements judged in screens 9 and
    ''' 10.
    ''' </summary>
    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case memorizza(, , , , , , , , , , , True)
                    Case "inizio"
                End Select
                Select Case sotto_es
                    Case 1
                        ' The setup runs only when memorizza returns "inizio"; any other result
                        ' leaves sub-step 1 doing nothing on this call.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'disegna il reticolo piccolo e spiega gli oggetti che si disegneranno
                                scarica_es()
                                p_cons8("Rappresenta questa serie di punti sul piano cartesiano e poi schiaccia 'Invio'.", 75, 12, 10, 2, True, spieg_punti_ret_ok1, 1)
                                ' Screens 5 and 8 call this with 580 and 25, 25 where this call
                                ' has 210 and 9, 9. Coordinates here reach at most 7, and after
                                ' doubling they reach 14.
                                p_reticolo3(20, 210, 14, 14, 9, 9, Color.Black, Brushes.Black, 8, 1)
                                ' These labels are display text only; the pairs actually passed
                                ' for checking are Vrig and Vcol further down, so a change to a
                                ' point must be made in both places. For example, A = ( 1 - 3 )
                                ' corresponds to Vrig(0) = 1 and Vcol(0) = 3.
                                Dim puntoA$ = "A = ( 1 - 3 )"
                                Dim puntoB$ = "B = ( 1 - 5 )"
                                Dim puntoC$ = "C = ( 3 - 5 )"
                                Dim puntoD$ = "D = ( 3 - 7 )"
                                Dim puntoE$ = "E = ( 5 - 7 )"
                                Dim puntoF$ = "F = ( 5 - 5 )"
                                Dim puntoG$ = "G = ( 7 - 5 )"
                                Dim puntoH$ = "H = ( 7 - 3 )"
                                Dim puntoI$ = "I = ( 5 - 3 )"
                                Dim puntoL$ = "L = ( 5 - 1 )"
                                Dim puntoM$ = "M = ( 3 - 1 )"
                                Dim puntoN$ = "N = ( 3 - 3 )"
                                ' Each formatting array holds one element, while testo_str holds
                                ' twelve labels; all of them are handed to p_l2 together.
                                Dim liv_testo() = {20}
                                Dim sp_testo() = {90}
                                Dim Xo = calc_posx(150, 100, 6, 2), Yo = calc_posy(80, 25, 6, 2)
                                Dim a1 As String = Choose(CurrentExercise, " 1  e", " 1  e", " 0  e", " 2  e", " 2  e", " 3  e", " 1   e", " 2  e")
                                Dim testo_str() = {puntoA, puntoB, puntoC, puntoD, puntoE, puntoF, puntoG, puntoH, puntoI, puntoL, puntoM, puntoN}
                                ' The font size follows FontScale, so with a FontScale of 1.5 the
                                ' labels are drawn at 15 points.
                                Dim tipo_car() As Font = {New Font("Arial", 10 * FontScale, FontStyle.Bold)}
                                Dim spess_testo() = {2}
                                Dim Allineamento1() = {1}
                                Dim colore_testo() = {Color.Cyan}
                                Dim colore_rettangolo() = {Color.Black}
                                ' The twelve labels A–N are placed starting from the position
                                ' computed in Xo and Yo.
                                p_l2(liv_testo, sp_testo, testo_str, Xo, Yo, tipo_car, spess_testo, Allineamento1, colore_testo, colore_rettangolo)
                                ' The first list gives the horizontal coordinate and the second
                                ' the vertical one, as the polygon in screen 4 shows: point A (1,
                                ' 3) becomes X = (1 * RETICOLO_LARG_C + RETICOLO_X) * Scale and Y
                                ' = (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale.
                                Dim Vrig() = {1, 1, 3, 3, 5, 5, 7, 7, 5, 5, 3, 3}
                                Dim Vcol() = {3, 5, 5, 7, 7, 5, 5, 3, 3, 1, 1, 3}
                                Dim pass_oriz = 8, pass_vert = 5, colore_punti = Color.Black
                                ' The configured call is made once, in sub-step 1; later sub-steps
                                ' call att_punti_ret_ok1 with no arguments.
                                att_punti_ret_ok1(Vrig, Vcol, pass_vert, colore_punti, pass_oriz, True)
                                ' Called after the grid, the labels and the answer setup, once the
                                ' screen is complete.
                                MainForm.BringToFront()
                        End Select
                    Case Is > 1
                        ' Every sub-step after the first repeats the call without arguments.
                        att_punti_ret_ok1()
                End Select
                '-----------------------------------------------------------------------------------
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Unisci i punti che hai disegnato schiacciando il tasto 'Invio'.", "")
                                ' No answer data is set on this screen; the same call is repeated
                                ' in every later sub-step.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
                '-----------------------------------------------------------------------------------
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Colora la figura schiacciando il tasto 'Invio'.", "")
                                ' There are thirteen pairs because the last one repeats the first,
                                ' (1, 3). This closes the outline with twelve segments back to A.
                                Dim Vrig() = {1, 1, 3, 3, 5, 5, 7, 7, 5, 5, 3, 3, 1}
                                Dim Vcol() = {3, 5, 5, 7, 7, 5, 5, 3, 3, 1, 1, 3, 3}
                                p_linea_spezz_ret(Vrig, Vcol, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
                '-----------------------------------------------------------------------------------
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Schiaccia il pulsante 'Avanti' o il tasto 'Invio'.", "")
                                ' Grid coordinates are turned into pixels here: X is scaled by
                                ' Scale and Y by FontScale. Because Y is subtracted from
                                ' RETICOLO_Y, a larger second coordinate is drawn higher up. The
                                ' thirteenth point repeats the first, so the polygon is closed.
                                Dim pol1() As Point = {
                                New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale),
                                New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale),
                                New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale),
                                New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale),
                                New Point((5 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale),
                                New Point((5 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale),
                                New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale),
                                New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale),
                                New Point((5 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale),
                                New Point((5 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale),
                                New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale),
                                New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale),
                                New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)}
                                ' The fill is drawn first, and the grid and blue outline are drawn
                                ' after it, so their lines are painted over the cyan area.
                                disegna_poligono_pieno(pol1, Color.Cyan, MainForm)
                                p_reticolo3(20, 210, 14, 14, 9, 9, Color.Black, Brushes.Black, 8, 1)
                                ' These lists must stay identical to the outline lists of screen
                                ' 3.
                                p_linea_spezz_ret({1, 1, 3, 3, 5, 5, 7, 7, 5, 5, 3, 3, 1}, {3, 5, 5, 7, 7, 5, 5, 3, 3, 1, 1, 3, 3}, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
                '-----------------------------------------------------------------------------------
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Moltiplica mentalmente per 2 i numeri di ogni coppia, poi rappresenta i rispettivi punti sul reticolo grande e otterrai una figura ingrandita di 2 volte.", spieg_punti_ret_ok1, 1)
                                p_reticolo3(20, 580, 14, 14, 25, 25, Color.Black, Brushes.Black, 8, 1)
                                ' Each value is twice the matching value in screen 1: A (1, 3)
                                ' becomes (2, 6), and L (5, 1) becomes (10, 2).
                                Dim vRiga2() = {2, 2, 6, 6, 10, 10, 14, 14, 10, 10, 6, 6}
                                Dim vCol2() = {6, 10, 10, 14, 14, 10, 10, 6, 6, 2, 2, 6}
                                Dim pass_oriz = 8, pass_vert = 5, colore_punti = Color.Black
                                ' The call has the same shape as in screen 1, with the doubled
                                ' lists.
                                att_punti_ret_ok1(vRiga2, vCol2, 5, colore_punti, pass_oriz, True)
                        End Select
                    Case Is > 1
                        att_punti_ret_ok1()
                End Select
                '-----------------------------------------------------------------------------------
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Unisci i punti che hai disegnato schiacciando il tasto 'Invio'.", "")
                                ' As in screen 2, nothing is configured here, and every later
                                ' sub-step makes the same call.
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
                '-----------------------------------------------------------------------------------
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Colora la figura schiacciando il tasto 'Invio'.", "")
                                ' The thirteenth pair repeats (2, 6), which closes the enlarged
                                ' outline.
                                Dim vRiga3() = {2, 2, 6, 6, 10, 10, 14, 14, 10, 10, 6, 6, 2}
                                Dim vCol3() = {6, 10, 10, 14, 14, 10, 10, 6, 6, 2, 2, 6, 6}
                                p_linea_spezz_ret(vRiga3, vCol3, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
                '-----------------------------------------------------------------------------------
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Schiaccia il pulsante 'Avanti' o il tasto 'Invio'.", "")
                                ' This is the doubled polygon; E at (10, 14) is its highest
                                ' vertex, and it is converted to pixels in the same way as in
                                ' screen 4.
                                Dim pol1() As Point = {New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale),
                                New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale),
                                New Point((6 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale),
                                New Point((6 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 14 * RETICOLO_ALT_C) * FontScale),
                                New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 14 * RETICOLO_ALT_C) * FontScale),
                                New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale),
                                New Point((14 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale),
                                New Point((14 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale),
                                New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale),
                                New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale),
                                New Point((6 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale),
                                New Point((6 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale),
                                New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale)}
                                ' The fill is orange, where the small figure was cyan; the grid
                                ' and outline are drawn over it afterwards, in the same order as
                                ' screen 4.
                                disegna_poligono_pieno(pol1, Color.Orange, MainForm)
                                p_reticolo3(20, 580, 14, 14, 25, 25, Color.Black, Brushes.Black, 8, 1)
                                p_linea_spezz_ret({2, 2, 6, 6, 10, 10, 14, 14, 10, 10, 6, 6, 2}, {6, 10, 10, 14, 14, 10, 10, 6, 6, 2, 2, 6, 6}, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
                '-----------------------------------------------------------------------------------
            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                p_cons3("Osserva le due figure ed indica quali affermazioni, scritte nei pulsanti grigi, sono giuste.", "", 2)
                                Dim sp_testo() = {200}
                                Dim liv_testo() = {60}
                                Dim Xo = calc_posx(350, 180, 4, 1), Yo = calc_posy(270, 60, 4, 1)
                                Dim testo_str() = {"Gli angoli della seconda figura sono più grandi di quelli della prima.",
                                "I lati della seconda figura sono lunghi il doppio di quelli della prima.",
                                "Gli angoli della prima figura sono uguali a quelli della seconda.",
                                "I lati della seconda figura sono uguali a quelli della prima."}
                                ' The order of testo_str fixes the numbering, starting at 1, that
                                ' att_risposte_c uses below.
                                p_c_6(liv_testo, sp_testo, Xo, Yo, 10, testo_str)
                                ' Statements 3 (the angles are equal) and 2 (the sides are twice
                                ' as long) are marked correct; 1 and 4 are false, because doubling
                                ' every coordinate doubles the sides and leaves the angles
                                ' unchanged.
                                att_risposte_c({3, 2}, True)
                        End Select
                    Case Is > 1
                        ' Later sub-steps repeat the check with no arguments.
                        att_risposte_c()
                End Select
                '-----------------------------------------------------------------------------------
            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                'scrive il testo sopra il reticolo
                                For LoopIndex = 1 To 4
                                    ct(LoopIndex).visible = False
                                Next
                                p_cons3("Indica le affermazioni giuste.", "", 2)
                                Dim sp_testo() = {200}
                                Dim liv_testo() = {60}
                                Dim Xo = calc_posx(350, 180, 4, 1), Yo = calc_posy(270, 60, 4, 1)
                                Dim testo_str() = {"Queste figure sono congruenti.",
                                "Queste figure hanno la stessa forma.",
                                "Queste figure hanno forma diversa.",
                                "Queste due figure sono simili."}
                                ' The four statements replace those of screen 9 at the same
                                ' position and spacing.
                                p_c_6(liv_testo, sp_testo, Xo, Yo, 10, testo_str)
                                ' Statements 4 (similar) and 2 (same shape) are correct. The
                                ' figures are not congruent, because the sides of the second
                                ' figure are twice as long, and 3 contradicts 2.
                                att_risposte_c({4, 2}, True)
                        End Select
                    Case Is > 1
                        ' Every sub-step after the first repeats the check without arguments.
                        att_risposte_c()
                End Select
                '-----------------------------------------------------------------------------------
        End Select
    End Sub
End Module
