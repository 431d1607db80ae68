' Runs a ten-step lesson on plane figures on a grid, chosen by CurrentExercise, with each step's
' setup running only on its first sub-step (sotto_es = 1). Steps 1–4 plot the points (1,1), (1,8),
' (8,8), (8,1) on a small grid, join them into a blue outline, then fill the square cyan. Steps
' 5–8 repeat this on a larger grid lower down, with every coordinate doubled and an orange fill.
' Steps 9 and 10 show four statements comparing the two squares and pass the expected answer
' indices to att_risposte_c. Each step's drawing assumes the figures from earlier steps, so the
' steps must run in order.
Partial Module ExerciseModule6
    ''' <summary>
    ''' Every step has the same shape: the sotto_es switch picks a sub-step, and sub-step 1 runs the
    ''' setup only when memorizza returns "inizio". Any other return value does nothing.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                ' Sub-step 1 builds the step. Later sub-steps only call the matching att_ routine
                ' again with placeholder zeros, so a step's setup never runs twice.
                Select Case sotto_es
                    Case 1
                        ' All eleven leading optional arguments are left out and only the twelfth
                        ' is True. The setup below is skipped for any result other than "inizio".
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim M As String
                                Dim g As String
                                M = "Rappresenta sul piano cartesiano(reticolo)i punti indicati dai cartellini azzurri e poi schiaccia 'Invio'."
                                ' g is the spieg_punti_ret_ok1 text, passed only in the plotting
                                ' steps (1 and 5). Steps that need no explanation pass an empty
                                ' string instead.
                                g = spieg_punti_ret_ok1
                                p_cons8(M, 75, 12, 10, 2, True, g, 1)
                                Dim x1, y1 As Object
                                Dim larg_c, alt_c1, c, r1, s, t As Integer
                                Dim colore_c_B, colore_scritte, scritte As Object
                                Dim orientamento, sp1 As Integer
                                ' Grid layout: origin at (20, 245), square cells of 18 units, and
                                ' c and r1 both 9. That is one more than the largest coordinate
                                ' plotted here (8), so every point from 1 to 8 lies on the grid.
                                x1 = 20
                                y1 = 245
                                larg_c = 18
                                alt_c1 = 18
                                c = 9
                                r1 = 9
                                colore_c_B = Color.Black
                                colore_scritte = Brushes.Black
                                orientamento = 1
                                sp1 = 8
                                ' The grid is drawn before the labels and before att_punti_ret_ok1
                                ' receives the target points, so those points can be placed on it.
                                p_reticolo3(x1, y1, larg_c, alt_c1, c, r1, colore_c_B, colore_scritte, sp1, orientamento)
                                Dim testo1, testo2, testo3, testo4 As String
                                ' Each label reads (x - y) and matches one pair in punti_x/punti_y
                                ' below. For example, B = (1 - 8) is punti_x(1) = 1, punti_y(1) =
                                ' 8.
                                testo1 = "A = ( 1 - 1 )"
                                testo2 = "B = ( 1 - 8 )"
                                testo3 = "C = ( 8 - 8 )"
                                testo4 = "D = ( 8 - 1 )"
                                Dim spazio_r() As Integer = {20}
                                Dim spazio_c() As Integer = {100}
                                ' Label placement comes from calc_posx/calc_posy. Step 5 changes
                                ' only the first calc_posx argument (420 instead of 220).
                                x1 = calc_posx(220, 68, 4, 1)
                                y1 = calc_posy(80, 25, 4, 1)
                                Dim nfig = Choose(CurrentExercise, " 1  e", " 1  e", " 0  e", " 2  e", " 2  e", " 3  e", " 1   e", " 2  e")
                                Dim testo() As Object = {testo1, testo2, testo3, testo4}
                                ' One-element arrays are passed to p_l2 for spacing, font, style,
                                ' alignment and colours, together with all four label texts.
                                Dim fonts() As Font = {New Font("Arial", 10 * FontScale, FontStyle.Bold)}
                                Dim stile() As Integer = {2}
                                Dim allineamento() As Integer = {1}
                                ' Cyan labels here and orange labels in step 5 match the fill
                                ' colours used in steps 4 and 8, tying each label set to its
                                ' square.
                                Dim col_r() As Color = {Color.Cyan}
                                Dim col_sp() As Color = {Color.Black}
                                p_l2(spazio_r, spazio_c, testo, x1, y1, fonts, stile, allineamento, col_r, col_sp)
                                ' Index i of punti_x and punti_y together gives point i, in the
                                ' order A, B, C, D. The two arrays must keep the same length and
                                ' order as the labels above.
                                Dim punti_x() As Integer = {1, 1, 8, 8}
                                Dim punti_y() As Integer = {1, 8, 8, 1}
                                Dim larg_col_p As Integer
                                Dim raggio_p As Integer
                                Dim colore_c_pic, cc_c As Object
                                larg_col_p = 8
                                raggio_p = 5
                                colore_c_pic = Color.Black
                                cc_c = True
                                ' att_punti_ret_ok1 receives the expected points with radius 5,
                                ' line width 8, a black colour and True. Sub-step 2 and later call
                                ' it again with six zeros instead of new data.
                                att_punti_ret_ok1(punti_x, punti_y, raggio_p, colore_c_pic, larg_col_p, cc_c)
                                ' Brings MainForm to the front after drawing. Only step 1 does
                                ' this.
                                MainForm.BringToFront()
                        End Select
                    Case Is > 1
                        att_punti_ret_ok1(0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim M, g As String
                                M = "Unisci i punti che hai disegnato schiacciando il tasto 'Invio'."
                                g = ""
                                ' p_cons3 takes the prompt, the explanation and a third argument.
                                ' That argument is 0 with no explanation, 1 in step 5 and 2 in the
                                ' question steps 9 and 10.
                                p_cons3(M, g, 0)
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
                                Dim M, g As String
                                M = "Colora la figura schiacciando il tasto 'Invio'."
                                g = ""
                                p_cons3(M, g, 0)
                                ' The first point is repeated at the end, so the broken line runs
                                ' A, B, C, D and back to A, closing the square. With only four
                                ' entries the side D–A would be missing.
                                Dim punti_x() As Integer = {1, 1, 8, 8, 1}
                                Dim punti_y() As Integer = {1, 8, 8, 1, 1}
                                Dim col_sp As Object
                                Dim spessore As Object
                                col_sp = Color.Blue
                                spessore = 2
                                ' Blue outline, thickness 2. Step 4 redraws the same outline after
                                ' the fill, so it stays visible on top of the cyan square.
                                p_linea_spezz_ret(punti_x, punti_y, col_sp, spessore)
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
                                Dim M, g As String
                                M = "Schiaccia il pulsante 'Avanti' o il tasto 'Invio'."
                                g = ""
                                p_cons3(M, g, 0)
                                colora_figura_ret(5, 5, ciano_chiaro, azzurro, True)
                                ' Grid coordinates become form coordinates. Grid x k maps to (k *
                                ' RETICOLO_LARG_C + RETICOLO_X) * Scale. Grid y k is subtracted
                                ' from RETICOLO_Y, so larger y values sit higher on the form. For
                                ' example, with cell width 18 and origin x 20, grid x 8 gives 8 *
                                ' 18 + 20 = 164 before scaling. Note that x is scaled by Scale
                                ' while y is scaled by FontScale.
                                Dim punti() As Point = {
                                New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale),
                                New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale),
                                New Point((8 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale),
                                New Point((8 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale),
                                New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                                }
                                ' The polygon uses whatever the RETICOLO_ values hold when this
                                ' runs, not the x1/y1 locals declared below. The fill therefore
                                ' lines up only if those values describe the grid drawn next.
                                Dim colore_c As Color
                                colore_c = Color.Cyan
                                ' The fill is drawn first, and the grid and outline after it.
                                ' Anything the later calls draw therefore lands on top of the cyan
                                ' area instead of being covered by it.
                                disegna_poligono_pieno(punti, colore_c, MainForm)
                                Dim x1, y1 As Integer
                                Dim larg_c, alt_c1, c, r1, s, t As Integer
                                Dim colore_c_B, colore_scritte, scritte As Object
                                Dim orientamento, sp1 As Integer
                                x1 = 20
                                y1 = 245
                                larg_c = 18
                                alt_c1 = 18
                                c = 9
                                r1 = 9
                                colore_c_B = Color.Black
                                colore_scritte = Brushes.Black
                                orientamento = 1
                                sp1 = 8
                                ' Same grid settings as step 1: origin (20, 245), cells of 18
                                ' units, c and r1 both 9. The redrawn grid therefore matches the
                                ' original one.
                                p_reticolo3(x1, y1, larg_c, alt_c1, c, r1, colore_c_B, colore_scritte, sp1, orientamento)
                                Dim punti_x() As Integer = {1, 1, 8, 8, 1}
                                Dim punti_y() As Integer = {1, 8, 8, 1, 1}
                                Dim col_sp As Object
                                Dim spessore As Object
                                col_sp = Color.Blue
                                spessore = 2
                                p_linea_spezz_ret(punti_x, punti_y, col_sp, spessore)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            ' Steps 5–8 repeat steps 1–4 for the enlarged square, with every coordinate multiplied
            ' by 2.
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim M, g As String
                                M = "Moltiplicando per 2 le coordinate dei punti precedenti otteniamo i punti che vedi nei catellini arancioni. Rappresnta questi punti sull'altro piano."
                                g = spieg_punti_ret_ok1
                                p_cons3(M, g, 1)
                                Dim x1, y1 As Object
                                Dim larg_c, alt_c1, c, r1, s, t As Integer
                                Dim colore_c_B, colore_scritte, scritte As Object
                                Dim orientamento, sp1 As Integer
                                ' The second grid starts at y 580, below the first one. c and r1
                                ' are 17, one more than the largest doubled coordinate (8 * 2 =
                                ' 16), so (16,16) still fits. The grid spans 17 * 18 = 306 units
                                ' per side, against 162 for the first.
                                x1 = 20
                                y1 = 580
                                larg_c = 18
                                alt_c1 = 18
                                c = 17
                                r1 = 17
                                colore_c_B = Color.Black
                                colore_scritte = Brushes.Black
                                orientamento = 1
                                sp1 = 8
                                p_reticolo3(x1, y1, larg_c, alt_c1, c, r1, colore_c_B, colore_scritte, sp1, orientamento)
                                Dim testo1, testo2, testo3, testo4 As String
                                ' Each label is the matching label from step 1 with both numbers
                                ' doubled. For example, B = (1 - 8) becomes (2 - 16).
                                testo1 = "A = ( 2 - 2 )"
                                testo2 = "B = ( 2 - 16 )"
                                testo3 = "C = ( 16 - 16 )"
                                testo4 = "D = ( 16 - 2 )"
                                Dim spazio_r() As Integer = {20}
                                Dim spazio_c() As Integer = {100}
                                x1 = calc_posx(420, 68, 4, 1)
                                y1 = calc_posy(80, 25, 4, 1)
                                Dim nfig = Choose(CurrentExercise, " 1  e", " 1  e", " 0  e", " 2  e", " 2  e", " 3  e", " 1   e", " 2  e")
                                Dim testo() As Object = {testo1, testo2, testo3, testo4}
                                Dim fonts() As Font = {New Font("Arial", 10 * FontScale, FontStyle.Bold)}
                                Dim stile() As Integer = {2}
                                Dim allineamento() As Integer = {1}
                                Dim col_r() As Color = {Color.Orange}
                                Dim col_sp() As Color = {Color.Black}
                                p_l2(spazio_r, spazio_c, testo, x1, y1, fonts, stile, allineamento, col_r, col_sp)
                                ' The expected points are the step 1 points times 2, in the same
                                ' A, B, C, D order.
                                Dim punti_x() As Integer = {2, 2, 16, 16}
                                Dim punti_y() As Integer = {2, 16, 16, 2}
                                Dim larg_col_p As Integer
                                Dim raggio_p As Integer
                                Dim colore_c_pic, cc_c As Object
                                larg_col_p = 8
                                raggio_p = 5
                                colore_c_pic = Color.Black
                                cc_c = True
                                att_punti_ret_ok1(punti_x, punti_y, raggio_p, colore_c_pic, larg_col_p, cc_c)
                        End Select
                    ' Later sub-steps call att_punti_ret_ok1 with six zeros, the same way step 1
                    ' does.
                    Case Is > 1
                        att_punti_ret_ok1(0, 0, 0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim M, g As String
                                M = "Unisci i punti che hai disegnato schiacciando il tasto 'Invio'."
                                g = ""
                                p_cons3(M, g, 0)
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
                                Dim M, g As String
                                M = "Colora la figura schiacciando il tasto 'Invio'."
                                g = ""
                                p_cons3(M, g, 0)
                                ' Closed outline of the large square: five entries, with the first
                                ' point repeated last.
                                Dim punti_x() As Integer = {2, 2, 16, 16, 2}
                                Dim punti_y() As Integer = {2, 16, 16, 2, 2}
                                Dim col_sp As Object
                                Dim spessore As Object
                                col_sp = Color.Blue
                                spessore = 2
                                p_linea_spezz_ret(punti_x, punti_y, col_sp, spessore)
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
                                Dim M, g As String
                                M = "Schiaccia il pulsante 'Avanti' o il tasto 'Invio'."
                                g = ""
                                p_cons3(M, g, 0)
                                ' Same mapping as in step 4, applied to the doubled corners. Grid
                                ' y 16 is subtracted from RETICOLO_Y, so it gives the highest row
                                ' of the figure.
                                Dim punti() As Point = {
                                New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale),
                                New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 16 * RETICOLO_ALT_C) * FontScale),
                                New Point((16 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 16 * RETICOLO_ALT_C) * FontScale),
                                New Point((16 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale),
                                New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale)
                                }
                                Dim colore_c As Color
                                colore_c = Color.Orange
                                ' Orange fill, drawn before the grid and outline, as in step 4.
                                disegna_poligono_pieno(punti, colore_c, MainForm)
                                Dim x1, y1 As Integer
                                Dim larg_c, alt_c1, c, r1, s, t As Integer
                                Dim colore_c_B, colore_scritte, scritte As Object
                                Dim orientamento, sp1 As Integer
                                x1 = 20
                                y1 = 580
                                larg_c = 18
                                alt_c1 = 18
                                c = 17
                                r1 = 17
                                colore_c_B = Color.Black
                                colore_scritte = Brushes.Black
                                orientamento = 1
                                sp1 = 8
                                ' Same settings as step 5 (origin y 580, c and r1 both 17). The
                                ' redrawn grid therefore matches the one the points were plotted
                                ' on.
                                p_reticolo3(x1, y1, larg_c, alt_c1, c, r1, colore_c_B, colore_scritte, sp1, orientamento)
                                Dim punti_x() As Integer = {2, 2, 16, 16, 2}
                                Dim punti_y() As Integer = {2, 16, 16, 2, 2}
                                Dim col_sp As Object
                                Dim spessore As Object
                                col_sp = Color.Blue
                                spessore = 2
                                p_linea_spezz_ret(punti_x, punti_y, col_sp, spessore)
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
                                Dim M, g As String
                                M = "Osserva le due figure ed indica quali affermazioni, scritte nei pulsanti grigi, sono giuste."
                                g = ""
                                ' Third argument 2, as in step 10: the two steps that ask the
                                ' learner to pick statements.
                                p_cons3(M, g, 2)
                                Dim spazio_r() As Integer = {200}
                                Dim spazio_c() As Integer = {60}
                                Dim x1, y1 As Object
                                ' Placement for the four answer buttons. spazio_r (200) and
                                ' spazio_c (60) are passed to p_c_6 in the opposite order from
                                ' p_l2 above.
                                x1 = calc_posx(350, 180, 4, 1)
                                y1 = calc_posy(270, 60, 4, 1)
                                ' The two squares have the same angles and sides that are 8 - 1 =
                                ' 7 against 16 - 2 = 14 grid units. That makes statements 1 and 2
                                ' true and statements 3 and 4 false.
                                Dim testo() As String = {"Gli angoli della prima figura sono uguali a quelli della seconda.",
                                                         "I lati della seconda figura sono lunghi il doppio di quelli della prima.",
                                                         "Gli angoli della seconda figura sono più grandi di quelli della prima.",
                                                         "I lati della seconda figura sono uguali a quelli della prima."
                                }
                                Dim rsf As Object
                                rsf = 10
                                ' rsf is 10 and testo holds four statements. p_c_6 receives them
                                ' with the spacing and position above.
                                p_c_6(spazio_c, spazio_r, x1, y1, rsf, testo)
                                ' The indices {1, 2} are one-based positions in testo: the equal
                                ' angles and the doubled sides. Later sub-steps call
                                ' att_risposte_c(0, 0) instead.
                                att_risposte_c(New Integer() {1, 2}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Sets visible to False on ct(1) to ct(4) before the new question
                                ' is drawn. That is four entries, the same count as the statements
                                ' in steps 9 and 10.
                                For LoopIndex = 1 To 4
                                    ct(LoopIndex).visible = False
                                Next
                                Dim M, g As String
                                ' The definitions given here decide the answer. The squares have
                                ' the same shape, so they are similar. Their sides differ (7
                                ' against 14 units), so they are not congruent.
                                M = "Se due figure hanno la stessa forma si dice che sono SIMILI e se hanno gli angoli e i lati uguali allora si dice che sono CONGRUENTI. Indica le affermazioni giuste."
                                g = ""
                                p_cons3(M, g, 2)
                                Dim spazio_r() As Integer = {200}
                                Dim spazio_c() As Integer = {60}
                                Dim x1, y1 As Object
                                x1 = calc_posx(350, 180, 4, 1)
                                y1 = calc_posy(270, 60, 4, 1)
                                ' Only the first two statements fit the figures: similar, and the
                                ' same shape. Statement 3 fails because the sides differ, and
                                ' statement 4 contradicts statement 2.
                                Dim testo() As String = {"Queste due figure sono simili.",
                                                         "Queste figure hanno la stessa forma.",
                                                         "Queste figure sono congruenti.",
                                                         "Queste figure hanno forma diversa."
                                }
                                Dim rsf As Object
                                rsf = 10
                                p_c_6(spazio_c, spazio_r, x1, y1, rsf, testo)
                                ' As in step 9, {1, 2} marks the first two statements, here the
                                ' ones about similarity and shape.
                                att_risposte_c(New Integer() {1, 2}, True)
                        End Select
                    Case Is > 1
                        ' Placeholder zeros for every sub-step after the first, matching step 9.
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
End Module
