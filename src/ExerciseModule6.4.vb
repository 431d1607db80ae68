' Drives a ten-step lesson on enlarging a figure drawn on a grid. Points A(1,1), B(1,3), C(3,3)
' and D(4,1) are plotted, joined and filled, then the same three steps are repeated with every
' coordinate multiplied by 3, and two multiple-choice questions compare the two figures.
' esercizio04 picks the step from the shared CurrentExercise and the sub-step from sotto_es, both
' set outside this code. In each step, sub-step 1 builds the screen only when memorizza returns
' "inizio", and any later sub-step calls the same att_ routine again with zero arguments or none.
' Steps 2–4 and 6–8 add to what the previous step left on screen, so the steps depend on running
' in order.
Partial Module ExerciseModule6

    ''' <summary>
    ''' CurrentExercise selects the step (1–10) and sotto_es the sub-step; values of either outside
    ''' the listed cases fall through every Select and draw nothing.
    ''' </summary>
    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument set; any result other
                        ' than "inizio" leaves sub-step 1 doing nothing.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim st = "Rappresenta questa serie di punti sul piano cartesiano e poi schiaccia 'Invio'."
                                p_cons8(st, 75, 12, 10, 2, True, spieg_punti_ret_ok1, 1)
                                ' The grid here is 9 by 9 with 210 as its second argument, large
                                ' enough for the largest coordinate, 4; step 5 uses a 25 by 25
                                ' grid with 580 for the tripled figure.
                                p_reticolo3(20, 210, 14, 14, 9, 9, Color.Black, Brushes.Black, 8, 1)
                                Dim t1 = "A = ( 1 - 1 )", t2 = "B = ( 1 - 3 )", t3 = "C = ( 3 - 3 )", t4 = "D = ( 4 - 1 )"
                                ' The four labels share one font, colour and position pattern,
                                ' since each setting is a one-element array, while calc_posx and
                                ' calc_posy spread them over four positions.
                                p_l2({20}, {90}, {t1, t2, t3, t4}, calc_posx(150, 100, 4, 1), calc_posy(80, 25, 4, 1), {New Font("Arial", CSng(10 * FontScale), FontStyle.Bold)}, {2}, {1}, {Color.Cyan}, {Color.Black})
                                ' The x and y arrays pair up by index into the same points as the
                                ' labels: (1,1), (1,3), (3,3), (4,1).
                                att_punti_ret_ok1({1, 1, 3, 4}, {1, 3, 3, 1}, 5, Color.Black, 8, True)
                                MainForm.BringToFront()
                        End Select
                    Case Is > 1
                        ' Later sub-steps call att_punti_ret_ok1 with six zeros instead of the
                        ' coordinates given in sub-step 1.
                        att_punti_ret_ok1(0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Unisci i punti che hai disegnato schiacciando il tasto 'Invio'.", "", 0)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Colora la figura schiacciando il tasto 'Invio'.", "", 0)
                                ' Five vertices with the first repeated at the end, so the line
                                ' returns from D to A and closes the figure.
                                p_linea_spezz_ret({1, 1, 3, 4, 1}, {1, 3, 3, 1, 1}, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Schiaccia il pulsante 'Avanti' o il tasto 'Invio'.", "", 0)
                                colora_figura_ret(5, 5, ciano_chiaro, azzurro, True)
                                ' Grid coordinates become pixels as x = (gx * RETICOLO_LARG_C +
                                ' RETICOLO_X) * Scale and y = (RETICOLO_Y - gy * RETICOLO_ALT_C) *
                                ' FontScale. For D (4,1) this gives x = (4 * RETICOLO_LARG_C +
                                ' RETICOLO_X) * Scale and y = (RETICOLO_Y - RETICOLO_ALT_C) *
                                ' FontScale. The subtraction makes a larger grid y give a smaller
                                ' screen y, so the figure grows upward from RETICOLO_Y.
                                Dim pts = New Point() {New Point(CInt((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((4 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale))}
                                ' The filled polygon is painted first, and the grid and blue
                                ' outline are redrawn after it so they sit on top of the cyan fill
                                ' instead of being hidden by it.
                                disegna_poligono_pieno(pts, Color.Cyan, MainForm)
                                p_reticolo3(20, 210, 14, 14, 9, 9, Color.Black, Brushes.Black, 8, 1)
                                p_linea_spezz_ret({1, 1, 3, 4, 1}, {1, 3, 3, 1, 1}, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Riproduci la figura ingrandita 3 volte (moltiplica x 3 le coordinate della figura).", spieg_punti_ret_ok1, 1)
                                ' The 25 by 25 grid leaves room for the tripled coordinates, whose
                                ' largest value is 12.
                                p_reticolo3(20, 580, 14, 14, 25, 25, Color.Black, Brushes.Black, 8, 1)
                                ' Each coordinate is the step 1 value times 3. For example, D
                                ' (4,1) becomes (12,3), and the list {1,1,3,4} becomes {3,3,9,12}.
                                att_punti_ret_ok1({3, 3, 9, 12}, {3, 9, 9, 3}, 5, Color.Black, 8, True)
                        End Select
                    Case Is > 1
                        att_punti_ret_ok1(0, 0, 0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Unisci i punti che hai disegnato schiacciando il tasto 'Invio'.", "", 0)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Colora la figura schiacciando il tasto 'Invio'.", "", 0)
                                ' Same closed outline as step 3, using the tripled vertices.
                                p_linea_spezz_ret({3, 3, 9, 12, 3}, {3, 9, 9, 3, 3}, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Schiaccia il pulsante 'Avanti' o il tasto 'Invio'.", "", 0)
                                ' Same pixel conversion as step 4, applied to the tripled
                                ' vertices. For example, C (9,9) gives x = (9 * RETICOLO_LARG_C +
                                ' RETICOLO_X) * Scale.
                                Dim pts = New Point() {New Point(CInt((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((12 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)),
                                                        New Point(CInt((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale), CInt((RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale))}
                                disegna_poligono_pieno(pts, Color.Cyan, MainForm)
                                ' As in step 4, the grid and outline are redrawn after the fill so
                                ' they stay visible over it.
                                p_reticolo3(20, 580, 14, 14, 25, 25, Color.Black, Brushes.Black, 8, 1)
                                p_linea_spezz_ret({3, 3, 9, 12, 3}, {3, 9, 9, 3, 3}, Color.Blue, 2)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Osserva le due figure ed indica quali affermazioni, scritte nei pulsanti grigi, sono giuste.", "", 2)
                                Dim x1 = calc_posx(350, 180, 4, 1)
                                Dim y1 = calc_posy(270, 60, 4, 1)
                                ' The four statements are passed in this order, and att_risposte_c
                                ' refers to them by position.
                                p_c_6({60}, {200}, x1, y1, 10, {"Gli angoli della seconda figura sono più grandi di quelli della prima.", "I lati della seconda figura sono lunghi il triplo di quelli della prima.", "Gli angoli della prima figura sono uguali a quelli della seconda.", "I lati della seconda figura sono uguali a quelli della prima."})
                                ' Positions 3 and 2 are the statements that the angles are equal
                                ' and that the sides are tripled, the two that hold for a figure
                                ' whose coordinates were multiplied by 3.
                                att_risposte_c({3, 2}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Sets visible to False on ct(1) through ct(4) before p_c_6 lays
                                ' out the new set of statements; LoopIndex is not declared here,
                                ' so the loop uses a variable shared with other code.
                                For LoopIndex = 1 To 4
                                    ct(LoopIndex).visible = False
                                Next
                                p_cons3("Indica le affermazioni giuste.", "", 2)
                                Dim x1 = calc_posx(350, 180, 4, 1)
                                Dim y1 = calc_posy(270, 60, 4, 1)
                                p_c_6({60}, {200}, x1, y1, 10, {"Queste figure sono congruenti.", "Queste figure hanno la stessa forma.", "Queste figure hanno forma diversa.", "Queste due figure sono simili."})
                                ' Positions 4 and 2 are "simili" and "stessa forma", which hold
                                ' because one figure is the other scaled by 3. "Congruenti" at
                                ' position 1 does not hold, because the side lengths differ.
                                att_risposte_c({4, 2}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

End Module
