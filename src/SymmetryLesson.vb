''' <summary>
''' Runs a twelve-exercise lesson on line symmetry on a square grid: `ritorno` reads `esercx` and
''' calls one of `esercizio01` to `esercizio12`, and each of those branches on the shared step
''' counter `sotto_es`. In step 1, which runs only when `memorizza` returns "inizio", an exercise
''' calls `scarica_es`, shows instructions with `p_cons8`, draws the grid, an axis and a figure or
''' points, and then passes the expected answers to an `attiva_scrivi` or `attiva_disegno` routine.
''' Later steps call that same routine with all-zero arguments. In exercises 3, 4, 6, 7 and 9 to 12,
''' a step that runs on "ok" draws the correct mirrored figure, and a final step that runs on
''' "inizio" calls `Finish`. `prep_int` seeds the shared counters before the first dispatch, and
''' `inizio` either prepares the screen or resets and re-enters `ritorno`, depending on whether the
''' result panel is visible.
''' </summary>
Module SymmetryLesson


    ''' <summary>
    ''' Exercise 1 is a written quiz: the learner reads distances from a vertical axis and types
    ''' four numbers into a table. It has only two branches: step 1 builds the screen, and any later
    ''' step calls `att_scrivi_tab_t_3` with zeros.
    ''' </summary>
    Private Sub esercizio01()

        ' This module only ever matches `CurrentExercise` against 1, and `prep_int` sets it to 1,
        ' so the inner `Select` on `sotto_es` is what selects the behaviour.
        Select Case CurrentExercise

            Case 1

                ' `sotto_es` is read here but never changed in this module, so the step each call
                ' lands on depends on its value when `ritorno` runs.
                Select Case sotto_es

                    Case 1
                        ' Every call to `memorizza` in this module passes `Nothing` in all
                        ' positions except the twelfth, which is `True`. Setup happens only when
                        ' the returned string equals "inizio"; any other result leaves the screen
                        ' as it is.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Every step-1 setup in this module calls `scarica_es` before drawing
                            ' anything, so the new grid and text are laid down after it.
                            scarica_es()
                            ' A one-row, two-column array whose two cells are passed separately as
                            ' the last two arguments of `p_rtb` below.
                            Dim NomeFigura(,) As String = {{"probl_30", "f.i.n.e.30"}}
                            Dim test_cons As String = "Leggi il testo e rispondi alle domande."

                            ' `Larg` and `Alt` are passed to `p_rtb` in the order height then
                            ' width.
                            Dim Larg As Integer = 560
                            Dim Alt As Integer = 180
                            ' This exercise passes `spieg_scrivi_tab_t_3` to match the
                            ' `att_scrivi_tab_t_3` call further down; the drawing exercises
                            ' instead pass `spieg_punti_ret_ok1` to match `att_punti_ret_ok1`. The
                            ' final argument is 0 here and 1 in every other exercise.
                            p_cons8(test_cons, 70, 14, 10, 2, True, spieg_scrivi_tab_t_3, 0)
                            p_rtb(Alt, Larg, 0, 70, Color.GreenYellow, NomeFigura(0, 0), NomeFigura(0, 1))

                            ' The fifth and sixth arguments (8 and 20) match the extent of the
                            ' axis drawn next: column 10 runs from row 0 to row 8, and 10 is half
                            ' of 20. Reflection across it is therefore column c to 20 − c, with
                            ' the row unchanged.
                            p_reticolo2(20, 450, 25, 25, 8, 20, Color.Black, 1)

                            ' The axis is a two-point polyline from (10,0) to (10,8), given as
                            ' parallel column and row arrays. The final argument 5 is its width,
                            ' compared with 2 for figure outlines elsewhere.
                            p_linea_spezz_ret(New Integer() {10, 10}, New Integer() {0, 8}, Color.Blue, 5)

                            ' These points are A(7,6), B(9,3), A1(13,6) and B1(11,3). A1 and B1
                            ' are the mirror images of A and B, because 20 − 7 = 13 and 20 − 9 =
                            ' 11.
                            p_punti_ret(New Integer() {7, 9, 13, 11}, New Integer() {6, 3, 6, 3}, 8, Color.Black)
                            ' The label positions are `Double` values so they can sit between grid
                            ' lines. A is labelled at (6, 6.5), one column left of and half a row
                            ' above its point at (7,6); A1 at (13.5, 6.5) sits half a column right
                            ' of (13,6). All five arrays must have four entries, in the order A,
                            ' B, A1, B1.
                            p_testo_ret(New Double() {6, 8, 13.5, 11.5}, New Double() {6.5, 3.5, 6.5, 3.5}, New String() {"A", "B", "A1", "B1"}, New Font() {New Font("arial", 14 * FontScale, FontStyle.Bold), New Font("arial", 14 * FontScale, FontStyle.Bold), New Font("arial", 14 * FontScale, FontStyle.Bold), New Font("arial", 14 * FontScale, FontStyle.Bold)}, New Color() {Color.Red, Color.Red, Color.Red, Color.Red})

                            ' The trailing spaces on each question are kept as part of the text
                            ' passed to `p_t_7`.
                            Dim Domanda1 As String = "Quanti quadretti dista il punto A dall'asse di simmetria?   "
                            Dim Domanda2 As String = "Quanti quadretti dista il punto A1 dall'asse di simmetria?   "
                            Dim Domanda3 As String = "Quanti quadretti dista il punto B dall'asse di simmetria?   "
                            Dim Domanda4 As String = "Quanti quadretti dista il punto B1 dall'asse di simmetria?   "
                            ' `LargT`, `AltT` and `ColoreT` each hold a single element, while four
                            ' questions are passed to `p_t_7`.
                            Dim LargT() As Integer = {550}
                            Dim AltT() As Integer = {25}
                            ' Both position helpers receive 4, the same as the number of
                            ' questions, with a horizontal start of 5 and step of 68, and a
                            ' vertical start of 470 and step of 30.
                            Dim PosX As Object = calc_posx(5, 68, 4, 1)
                            Dim PosY As Object = calc_posy(470, 30, 4, 1)
                            Dim ColoreT() As Color = {Color.Yellow}
                            p_t_7(AltT, LargT, PosX, PosY, New Object() {Domanda1, Domanda2, Domanda3, Domanda4}, 12, ColoreT)

                            ' `Celle` and `Risposte` are paired by index. Cell 1 expects "3" (A at
                            ' column 7, and 10 − 7 = 3), cell 2 expects "3" (A1 at 13, and 13 − 10
                            ' = 3), and cells 3 and 4 expect "1" (B at 9 and B1 at 11). The
                            ' answers are compared as strings, so they must be written without
                            ' spaces or decimals.
                            Dim Celle() As Integer = {1, 2, 3, 4}
                            Dim Risposte() As String = {"3", "3", "1", "1"}
                            attiva_scrivi.att_scrivi_tab_t_3(Risposte, Celle, TableData, True)

                        End If


                    ' Any step after the first calls the same routine with four zeros instead of
                    ' answer data.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 2 asks the learner to click the mirror images of three given points across a
    ''' vertical axis at column 10. It has only a setup step and a catch-all later step.
    ''' </summary>
    Private Sub esercizio02()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Di questi punti che vedi segnati sul quadrettato, disegna i relativi punti simmetrici e poi premi 'Invio'. Ricorda che i punti simmetrici devono stare alla stessa distanza dall'altra parte della linea blu sulla stessa linea orizzontale. Per disegnare i punti leggi le spiegazioni a fianco."

                            ' The fifth argument is 2 here; exercise 4 passes 0 in that position.
                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            ' This is the same 8-row by 20-column grid as exercise 1, so the axis
                            ' and the reflection rule c to 20 − c are unchanged.
                            p_reticolo2(20, 450, 25, 25, 8, 20, Color.Black, 1)
                            p_linea_spezz_ret(New Integer() {10, 10}, New Integer() {0, 8}, Color.Blue, 5)


                            ' The given points are (7,6), (9,3) and (5,1).
                            p_punti_ret(New Integer() {7, 9, 5}, New Integer() {6, 3, 1}, 8, Color.Black)

                            ' The expected answers come from 20 − c with the row kept: (7,6) →
                            ' (13,6), (9,3) → (11,3), (5,1) → (15,1). They must stay in the same
                            ' order as the given points.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {13, 11, 15}, New Integer() {6, 3, 1}, 5, Color.Black, 8, True)

                        End If


                    Case Is > 1
                        ' Later steps call the checker with six zeros, matching the six-argument
                        ' form used in setup.
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 3 has four steps: step 1 sets up the screen, step 2 calls the checker, step 3 draws
    ''' the correct mirrored triangle on "ok", and step 4 calls `Finish` on "inizio". Exercises 4,
    ''' 6, 7 and 9 to 12 use the same four-step shape.
    ''' </summary>
    Private Sub esercizio03()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica di quella che vedi. Per disegnare la figura è sufficiente disegnare i punti simmetrici dei vertici e premere 'Invio' dopodichè le linee ed il colore vengono aggiunti automaticamente dal computer."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo2(20, 450, 25, 25, 8, 20, Color.Black, 1)
                            ' Grid cells are converted to pixels as x = (col × `RETICOLO_LARG_C` +
                            ' `RETICOLO_X`) × `Scale` and y = (`RETICOLO_Y` − row ×
                            ' `RETICOLO_ALT_C`) × `FontScale`. Rows are subtracted from
                            ' `RETICOLO_Y`, so row 7 is drawn higher on screen than row 1. The x
                            ' value is scaled by `Scale` and the y value by `FontScale`.
                            Dim p2 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((4 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 4 * RETICOLO_ALT_C) * FontScale)
                            ' The triangle's vertices are (9,7), (9,1) and (4,4), listed in that
                            ' order.
                            Dim p4 As Point() = {p2, p1, p3}
                            ' The filled polygon is painted onto `MainForm` before the grid is
                            ' drawn again on the next line.
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            ' The grid is drawn a second time after the fill so that its lines
                            ' appear over the magenta area; without this call the fill would cover
                            ' them.
                            p_reticolo2(20, 450, 25, 25, 8, 20, Color.Black, 1)
                            p_linea_spezz_ret(New Integer() {10, 10}, New Integer() {0, 8}, Color.Blue, 5)
                            ' The outline repeats (9,7) at the end to close the triangle, because
                            ' `p_linea_spezz_ret` is given an open sequence of points.
                            p_linea_spezz_ret(New Integer() {9, 9, 4, 9}, New Integer() {7, 1, 4, 7}, Color.Black, 2)
                            ' The expected vertices are (11,7), (11,1) and (16,4), because 20 − 9
                            ' = 11 and 20 − 4 = 16 with rows kept. This is three points in the
                            ' same order as the drawn triangle.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {11, 11, 16}, New Integer() {7, 1, 4}, 5, Color.Black, 8, True)

                        End If


                    ' Step 2 only calls the checker with zeros; it draws nothing.
                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                    ' Step 3 draws the correct answer only when `memorizza` returns "ok". On any
                    ' other result, nothing on screen changes in this step.
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            Dim p2 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((16 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 4 * RETICOLO_ALT_C) * FontScale)
                            ' The same mirrored vertices are listed here starting from (16,4), in
                            ' the order p3, p1, p2.
                            Dim p4 As Point() = {p3, p1, p2}
                            ' As in setup, the fill is painted first and the grid on the next line
                            ' is drawn over it.
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            p_reticolo2(20, 450, 25, 25, 8, 20, Color.Black, 1)
                            p_linea_spezz_ret(New Integer() {11, 11, 16, 11}, New Integer() {7, 1, 4, 7}, Color.Black, 2)
                            ' In this exercise and in exercise 6, `p_inizio(4, True)` is called
                            ' after the answer is drawn. Exercises 4, 7 and 9 to 12 call it before
                            ' drawing.
                            p_inizio(4, True)
                        End If


                    ' Step 4 calls `Finish` only when `memorizza` returns "inizio".
                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 4 mirrors an eight-vertex figure across column 10 on a taller grid, using the
    ''' four-step pattern.
    ''' </summary>
    Private Sub esercizio04()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica disegnando solo i punti e poi premi 'Invio'."

                            ' The fifth argument is 0 here, where the other drawing exercises pass
                            ' 2.
                            p_cons8(Prova, 110, 12, 10, 0, True, spieg_punti_ret_ok1, 1)

                            ' `p_reticolo3` takes two more arguments than `p_reticolo2` (a brush
                            ' and 10). Its fifth argument, 12, matches the axis drawn next, which
                            ' runs from row 0 to row 12.
                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)
                            p_linea_spezz_ret(New Integer() {10, 10}, New Integer() {0, 12}, Color.Blue, 5)
                            ' The figure outline is drawn in blue with width 5, the same colour
                            ' and width as the axis, and it closes by returning to (1,1).
                            p_linea_spezz_ret(New Integer() {1, 1, 4, 7, 7, 8, 9, 9, 1}, New Integer() {1, 5, 7, 5, 10, 11, 10, 1, 1}, Color.Blue, 5)

                            ' These eight pixel points are the vertices (1,1), (1,5), (4,7),
                            ' (7,5), (7,10), (8,11), (9,10) and (9,1), converted with the same
                            ' column and row formula.
                            Dim p2 As New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((4 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p4 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p5 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((8 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale)
                            Dim p8 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)

                            Dim p9 As Point() = {p2, p1, p3, p4, p5, p6, p7, p8}
                            disegna_poligono_pieno(p9, Color.Magenta, MainForm)
                            ' The grid is drawn again after the fill so its lines show over it, at
                            ' the same size as the first call.
                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)
                            ' The expected answers are the eight vertices mirrored by 20 − c with
                            ' rows unchanged. For example, (4,7) → (16,7) and (8,11) → (12,11).
                            attiva_disegno.att_punti_ret_ok1(New Integer() {19, 19, 16, 13, 13, 12, 11, 11}, New Integer() {1, 5, 7, 5, 10, 11, 10, 1}, 5, Color.Black, 8, True)

                        End If


                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            ' Here `p_inizio(4, True)` runs before the correct figure is drawn.
                            p_inizio(4, True)
                            ' This is the mirrored outline, closed by repeating (19,1), drawn
                            ' before the fill on the following lines.
                            p_linea_spezz_ret(New Integer() {19, 19, 16, 13, 13, 12, 11, 11, 19}, New Integer() {1, 5, 7, 5, 10, 11, 10, 1, 1}, Color.Blue, 5)
                            Dim p2 As New Point((19 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((19 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((16 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p4 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p5 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((12 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale)
                            Dim p8 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)

                            ' The vertex order matches the setup polygon, so the filled shape is
                            ' the mirror image of the original.
                            Dim p9 As Point() = {p2, p1, p3, p4, p5, p6, p7, p8}
                            disegna_poligono_pieno(p9, Color.Magenta, MainForm)
                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)

                        End If


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 5 repeats exercise 2 but puts one given point on the axis, so that point's expected
    ''' answer is itself. It has only a setup step and a catch-all later step.
    ''' </summary>
    Private Sub esercizio05()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Di questi punti che vedi segnati sul quadrettato, disegna i relativi punti simmetrici e poi premi 'Invio'. Ricorda che il punto simmetrico di un punto che si trova sull'asse di simmetria coincide con sè stesso."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo2(20, 450, 25, 25, 8, 20, Color.Black, 1)
                            ' The axis is drawn with width 2 here, compared with 5 in exercise 2.
                            p_linea_spezz_ret(New Integer() {10, 10}, New Integer() {0, 8}, Color.Blue, 2)


                            ' The given points are (7,6), (10,3) and (5,1); the point (10,3) lies
                            ' on the axis at column 10.
                            p_punti_ret(New Integer() {7, 10, 5}, New Integer() {6, 3, 1}, 8, Color.Black)

                            ' The point (10,3) maps to 20 − 10 = 10, so the expected answer
                            ' repeats it unchanged; the other points give (13,6) and (15,1).
                            attiva_disegno.att_punti_ret_ok1(New Integer() {13, 10, 15}, New Integer() {6, 3, 1}, 5, Color.Black, 8, True)

                        End If


                    Case Is > 1
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 6 mirrors a five-vertex figure, two of whose vertices lie on the axis, using the
    ''' four-step pattern.
    ''' </summary>
    Private Sub esercizio06()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica disegnando solo i vertici e poi premi 'Invio'. Attenzione che ci sono ci sono 5 punti da disegnare di cui 2 si trovano sull'asse di simmetria."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)
                            Dim p2 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)

                            ' The list visits (10,7), (10,5), (7,2), (7,10), then (10,7) again,
                            ' then (9,11). Repeating p2 makes the path return to the axis before
                            ' branching out to (9,11).
                            Dim p4 As Point() = {p2, p1, p3, p6, p2, p7}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)
                            p_linea_spezz_ret(New Integer() {10, 10}, New Integer() {0, 12}, Color.Blue, 5)
                            ' The black outline follows the same six-point path as the fill,
                            ' including the return to (10,7).
                            p_linea_spezz_ret(New Integer() {10, 10, 7, 7, 10, 9}, New Integer() {7, 5, 2, 10, 7, 11}, Color.Black, 2)

                            ' The five expected points are (10,7) and (10,5), which are unchanged
                            ' because they lie on the axis, plus (13,2), (13,10) and (11,11), each
                            ' computed as 20 − c.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {10, 10, 13, 13, 11}, New Integer() {7, 5, 2, 10, 11}, 5, Color.Black, 8, True)

                        End If


                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            ' These are the mirrored vertices for the answer drawing, using the
                            ' same repeated-p2 ordering as in setup.
                            Dim p2 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p4 As Point() = {p2, p1, p3, p6, p2, p7}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)
                            p_linea_spezz_ret(New Integer() {10, 10, 13, 13, 10, 11}, New Integer() {7, 5, 2, 10, 7, 11}, Color.Black, 2)

                            ' `p_inizio(4, True)` is called here after the answer has been drawn.
                            p_inizio(4, True)
                        End If


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 7 mirrors a figure that has an edge along column 10, so two of its vertices are on
    ''' the axis. It uses the four-step pattern.
    ''' </summary>
    Private Sub esercizio07()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica poi premi 'Invio' (due punti sono sull'asse)."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)
                            ' The figure outline is drawn in blue with width 5. It closes along
                            ' column 10 from (10,11) back to (10,1), so that edge lies on the axis
                            ' itself.
                            p_linea_spezz_ret(New Integer() {10, 9, 9, 6, 10, 10}, New Integer() {1, 1, 5, 5, 11, 1}, Color.Blue, 5)
                            Dim p2 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((6 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)

                            ' The polygon begins and ends at (10,1). The vertices (10,1) and
                            ' (10,11) are both on column 10.
                            Dim p4 As Point() = {p2, p1, p3, p6, p7, p2}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            ' This extra blue segment on column 10, from row 10 to row 12, is
                            ' drawn with width 2 after the fill. The grid is not redrawn in this
                            ' setup.
                            p_linea_spezz_ret(New Integer() {10, 10}, New Integer() {10, 12}, Color.Blue, 2)
                            ' The expected points are (10,1) and (10,11), which are unchanged, and
                            ' (11,1), (11,5) and (14,5), obtained as 20 − 9 = 11 and 20 − 6 = 14.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {10, 11, 11, 14, 10}, New Integer() {1, 1, 5, 5, 11}, 5, Color.Black, 8, True)

                        End If


                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            p_inizio(4, True)
                            Dim p2 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((14 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p4 As Point() = {p2, p1, p3, p6, p7, p2}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            ' This is the mirrored outline closed back to (10,1). The grid is
                            ' drawn last in this step.
                            p_linea_spezz_ret(New Integer() {10, 11, 11, 14, 10, 10}, New Integer() {1, 1, 5, 5, 11, 1}, Color.Black, 2)

                            p_reticolo3(20, 450, 25, 25, 12, 20, Color.Black, Brushes.Black, 10, 1)

                        End If


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 8 switches to a horizontal axis, so points are mirrored vertically. It has only a
    ''' setup step and a catch-all later step.
    ''' </summary>
    Private Sub esercizio08()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Di questi punti che vedi segnati sul quadrettato, disegna i relativi punti simmetrici e poi premi 'Invio'. Ora l'asse di simmetria è orizzontale quindi i punti simmetrici devono stare alla stessa distanza sotto la linea blu sulla stessa linea verticale."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)


                            ' This grid has 16 rows with width argument 570. The axis on row 8 is
                            ' halfway up, so reflection maps row r to 16 − r and keeps the column.
                            p_reticolo3(20, 570, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            ' The horizontal axis runs from (0,8) to (20,8).
                            p_linea_spezz_ret(New Integer() {0, 20}, New Integer() {8, 8}, Color.Blue, 5)

                            ' The given points are (6,13), (12,13) and (9,8); the point (9,8) lies
                            ' on the axis.
                            p_punti_ret(New Integer() {6, 12, 9}, New Integer() {13, 13, 8}, 8, Color.Black)
                            ' The expected answers are (6,3) and (12,3) because 16 − 13 = 3, and
                            ' (9,8), which is unchanged. They are passed in red rather than the
                            ' black used in the vertical-axis exercises.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {6, 12, 9}, New Integer() {3, 3, 8}, 5, Color.Red, 8, True)

                        End If


                    Case Is > 1
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 9 mirrors a triangle across the horizontal axis on row 8, using the four-step
    ''' pattern.
    ''' </summary>
    Private Sub esercizio09()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica poi premi 'Invio'(disegnare solo i vertici della figura)."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            ' A red outline of the triangle (3,9), (3,14), (17,9) is drawn before
                            ' the fill and drawn again after the grid is redrawn.
                            p_linea_spezz_ret(New Integer() {3, 3, 17, 3}, New Integer() {9, 14, 9, 9}, Color.Red, 5)
                            Dim p2 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 14 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((17 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)
                            ' `p6` is the same point as `p2`, so the polygon list returns to its
                            ' starting vertex.
                            Dim p6 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)

                            Dim p4 As Point() = {p2, p1, p3, p6}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)

                            ' The horizontal axis is drawn with width 4 in this exercise.
                            p_linea_spezz_ret(New Integer() {0, 20}, New Integer() {8, 8}, Color.Blue, 4)
                            p_linea_spezz_ret(New Integer() {3, 3, 17, 3}, New Integer() {9, 14, 9, 9}, Color.Red, 2)
                            ' The expected vertices use 16 − r: (3,9) → (3,7), (3,14) → (3,2),
                            ' (17,9) → (17,7). That gives three points.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {3, 3, 17}, New Integer() {7, 2, 7}, 5, Color.Red, 8, True)

                        End If


                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            p_inizio(4, True)
                            ' This mirrored outline is drawn before and after the fill so it stays
                            ' visible on top.
                            p_linea_spezz_ret(New Integer() {3, 3, 17, 3}, New Integer() {7, 2, 7, 7}, Color.Red, 2)
                            Dim p2 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((17 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)

                            Dim p4 As Point() = {p2, p1, p3, p6}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            p_linea_spezz_ret(New Integer() {3, 3, 17, 3}, New Integer() {7, 2, 7, 7}, Color.Red, 2)

                        End If


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 10 mirrors a five-vertex figure across row 8; two of its vertices are on the axis.
    ''' It uses the four-step pattern.
    ''' </summary>
    Private Sub esercizio10()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica poi premi 'Invio' (5 punti da disegnare)."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            Dim p2 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 14 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((17 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 14 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((19 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 10 * RETICOLO_ALT_C) * FontScale)
                            ' Repeating `p2` makes the path return to (13,8) before the last
                            ' vertex (19,10), in the same way as exercise 6.
                            Dim p4 As Point() = {p2, p1, p3, p6, p2, p7}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)

                            p_linea_spezz_ret(New Integer() {13, 7, 3, 17, 13, 19}, New Integer() {8, 8, 14, 14, 8, 10}, Color.Red, 2)
                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            ' In this exercise the axis is drawn in red with width 2.
                            p_linea_spezz_ret(New Integer() {0, 20}, New Integer() {8, 8}, Color.Red, 2)
                            p_linea_spezz_ret(New Integer() {13, 7, 3, 17, 13, 19}, New Integer() {8, 8, 14, 14, 8, 10}, Color.Red, 2)
                            ' The expected points are (13,8) and (7,8), which are unchanged on the
                            ' axis, plus (3,2) and (17,2) from 16 − 14 and (19,6) from 16 − 10.
                            ' That is five points, as the instruction text says.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {13, 7, 3, 17, 19}, New Integer() {8, 8, 2, 2, 6}, 5, Color.Red, 8, True)


                        End If


                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            p_inizio(4, True)
                            Dim p2 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((17 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((19 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale)
                            Dim p4 As Point() = {p2, p1, p3, p6, p2, p7}
                            disegna_poligono_pieno(p4, Color.Magenta, MainForm)
                            p_linea_spezz_ret(New Integer() {13, 7, 3, 17, 13, 19}, New Integer() {8, 8, 2, 2, 8, 6}, Color.Red, 2)

                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            p_linea_spezz_ret(New Integer() {13, 7, 3, 17, 13, 19}, New Integer() {8, 8, 2, 2, 8, 6}, Color.Red, 2)

                        End If


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 11 mirrors a twelve-vertex zigzag shape across row 8 and fills it in blue. It uses
    ''' the four-step pattern.
    ''' </summary>
    Private Sub esercizio11()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica poi premi 'Invio' (12 punti da disegnare)."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            Dim p2 As New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((4 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 13 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((6 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((8 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 13 * RETICOLO_ALT_C) * FontScale)
                            Dim p17 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p16 As New Point((12 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 13 * RETICOLO_ALT_C) * FontScale)
                            Dim p15 As New Point((14 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 11 * RETICOLO_ALT_C) * FontScale)
                            Dim p14 As New Point((14 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 13 * RETICOLO_ALT_C) * FontScale)
                            Dim p13 As New Point((16 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 14 * RETICOLO_ALT_C) * FontScale)
                            Dim p12 As New Point((18 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 13 * RETICOLO_ALT_C) * FontScale)
                            Dim p18 As New Point((18 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)


                            ' The list ends with `p2` again to close the shape, giving thirteen
                            ' points for twelve distinct vertices.
                            Dim p4 As Point() = {p2, p1, p3, p6, p7, p17, p16, p15, p14, p13, p12, p18, p2}
                            disegna_poligono_pieno(p4, Color.Blue, MainForm)

                            ' The red outline follows the same thirteen grid points as the fill
                            ' and closes at (2,9).
                            p_linea_spezz_ret(New Integer() {2, 2, 4, 6, 8, 10, 12, 14, 14, 16, 18, 18, 2}, New Integer() {9, 11, 13, 11, 13, 11, 13, 11, 13, 14, 13, 9, 9}, Color.Red, 2)
                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            p_linea_spezz_ret(New Integer() {0, 20}, New Integer() {8, 8}, Color.Blue, 3)


                            p_linea_spezz_ret(New Integer() {2, 2, 4, 6, 8, 10, 12, 14, 14, 16, 18, 18, 2}, New Integer() {9, 11, 13, 11, 13, 11, 13, 11, 13, 14, 13, 9, 9}, Color.Red, 2)
                            ' The twelve expected points keep their columns and map rows 9 → 7, 11
                            ' → 5, 13 → 3 and 14 → 2 under 16 − r. Their order matches the outline
                            ' without the closing repeat.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {2, 2, 4, 6, 8, 10, 12, 14, 14, 16, 18, 18}, New Integer() {7, 5, 3, 5, 3, 5, 3, 5, 3, 2, 3, 7}, 5, Color.Black, 8, True)

                        End If


                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            p_inizio(4, True)
                            Dim p2 As New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((2 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p3 As New Point((4 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((6 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((8 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                            Dim p17 As New Point((10 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p16 As New Point((12 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                            Dim p15 As New Point((14 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 5 * RETICOLO_ALT_C) * FontScale)
                            Dim p14 As New Point((14 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                            Dim p13 As New Point((16 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 2 * RETICOLO_ALT_C) * FontScale)
                            Dim p12 As New Point((18 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                            Dim p18 As New Point((18 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)

                            Dim p4 As Point() = {p2, p1, p3, p6, p7, p17, p16, p15, p14, p13, p12, p18, p2}
                            disegna_poligono_pieno(p4, Color.Blue, MainForm)
                            ' The answer outline is drawn, then the grid, then the outline again,
                            ' so the red lines sit on top.
                            p_linea_spezz_ret(New Integer() {2, 2, 4, 6, 8, 10, 12, 14, 14, 16, 18, 18, 2}, New Integer() {7, 5, 3, 5, 3, 5, 3, 5, 3, 2, 3, 7, 7}, Color.Red, 2)
                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)

                            p_linea_spezz_ret(New Integer() {2, 2, 4, 6, 8, 10, 12, 14, 14, 16, 18, 18, 2}, New Integer() {7, 5, 3, 5, 3, 5, 3, 5, 3, 2, 3, 7, 7}, Color.Red, 2)

                        End If


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' Exercise 12 mirrors an eight-vertex figure that touches row 8 at two vertices, using the
    ''' four-step pattern.
    ''' </summary>
    Private Sub esercizio12()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim Prova As String = "Disegna la figura simmetrica poi premi 'Invio' (8 punti da disegnare)."

                            p_cons8(Prova, 110, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)
                            Dim p2 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 15 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 15 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 13 * RETICOLO_ALT_C) * FontScale)
                            Dim p12 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 13 * RETICOLO_ALT_C) * FontScale)
                            Dim p13 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)
                            Dim p14 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 9 * RETICOLO_ALT_C) * FontScale)
                            Dim p11 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)

                            ' The list starts and ends at (7,8) to close the shape; (7,8) and
                            ' (11,8) both lie on the axis row.
                            Dim p4 As Point() = {p2, p1, p6, p7, p12, p13, p14, p11, p2}
                            disegna_poligono_pieno(p4, Color.Blue, MainForm)

                            p_linea_spezz_ret(New Integer() {7, 7, 13, 13, 9, 9, 11, 11, 7}, New Integer() {8, 15, 15, 13, 13, 9, 9, 8, 8}, Color.Red, 2)
                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)


                            p_linea_spezz_ret(New Integer() {0, 20}, New Integer() {8, 8}, Color.Blue, 3)


                            p_linea_spezz_ret(New Integer() {7, 7, 13, 13, 9, 9, 11, 11, 7}, New Integer() {8, 15, 15, 13, 13, 9, 9, 8, 8}, Color.Red, 2)


                            ' The expected points are (7,8) and (11,8), which are unchanged, plus
                            ' 15 → 1, 13 → 3 and 9 → 7 under 16 − r. That is eight points in
                            ' outline order.
                            attiva_disegno.att_punti_ret_ok1(New Integer() {7, 7, 13, 13, 9, 9, 11, 11}, New Integer() {8, 1, 1, 3, 3, 7, 7, 8}, 5, Color.Black, 8, True)

                        End If

                    Case 2
                        attiva_disegno.att_punti_ret_ok1(0, 0, 0, 0, 0, 0)


                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "ok" Then
                            p_inizio(4, True)

                            Dim p2 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)
                            Dim p1 As New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p6 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                            Dim p7 As New Point((13 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                            Dim p12 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                            Dim p13 As New Point((9 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p14 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 7 * RETICOLO_ALT_C) * FontScale)
                            Dim p11 As New Point((11 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)

                            Dim p4 As Point() = {p2, p1, p6, p7, p12, p13, p14, p11, p2}
                            disegna_poligono_pieno(p4, Color.Blue, MainForm)


                            ' The mirrored outline is drawn before and after the grid redraw, as
                            ' in the other answer steps.
                            p_linea_spezz_ret(New Integer() {7, 7, 13, 13, 9, 9, 11, 11, 7}, New Integer() {8, 1, 1, 3, 3, 7, 7, 8, 8}, Color.Red, 2)
                            p_reticolo3(20, 560, 25, 25, 16, 20, Color.Black, Brushes.Black, 10, 1)

                            p_linea_spezz_ret(New Integer() {7, 7, 13, 13, 9, 9, 11, 11, 7}, New Integer() {8, 1, 1, 3, 3, 7, 7, 8, 8}, Color.Red, 2)

                        End If


                    Case 4
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Finish()
                        End If
                End Select

        End Select


    End Sub
    ''' <summary>
    ''' The branch is chosen by whether `MainForm.ResultPanel` is visible. If it is hidden, the
    ''' screen is prepared through `ScreenPreparer`. If it is shown, state is reset and the current
    ''' exercise is entered again.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                ' `n_intervento` is zeroed before `scarica_tutto` and `ritorno` run, so the
                ' re-dispatch sees the reset value.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub
    ''' <summary>
    ''' Seeds the shared lesson state before the first dispatch, then hands over to
    ''' `ScreenPreparer.prep_intervento` last, after every counter has been set.
    ''' </summary>
    Public Sub prep_int()
        ' Each of the twelve exercise slots is set to 1, one per `esercizio` routine that
        ' `ritorno` can reach.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 1
        ' `ult_eserc` is 12, the same as the highest exercise number `ritorno` handles.
        ult_eserc = 12
        ' The lesson starts at exercise 1, step 1, with the sub-step and `NumberCount` reset as
        ' well.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that simply runs the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with `ult_eserc` 12 and `esercx`
        ' 1 the label reads 11, and on exercise 12 it reads 0. The integer result is implicitly
        ' converted to text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' There is no `Case Else`, so an `esercx` outside 1 to 12 only updates the counter label
        ' and runs no exercise.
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
