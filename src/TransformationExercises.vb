''' <summary>
''' Runs a sequence of geometry exercises on moving a filled figure: translating it across a grid by
''' a number of squares, rotating it on a protractor by an angle, and answering multiple-choice
''' questions about what a translation changes. prep_int sets how many steps each exercise has in
''' eserc, resets esercx, CurrentExercise, sotto_es and the other counters, and then calls
''' prep_intervento. ritorno, reached directly or through ritorno_int and inizio, updates the
''' remaining-exercise counter and dispatches on esercx to the matching esercizioNN. Each
''' esercizioNN branches on the shared CurrentExercise step and then on the sotto_es sub-step. On
''' sub-step 1 it shows the prompt, redraws the figure where the previous step's target put it, and
''' passes the cumulative target to att_trasl_pol_reg_ret_ok, att_rotaz_pol_reg_ret_ok or
''' att_risposte_c. The counts in eserc have to agree with the Case branches inside each exercise
''' sub.
''' </summary>
Module TransformationExercises
    ''' <summary>
    ''' Five translation steps and then one question. Each translation step redraws the figure where
    ''' the previous step's target left it, 150 units (5 squares of 30) away vertically or 210 units
    ''' (7 squares) away horizontally. For example, step 1 starts at x 80, y 280, and step 2 starts
    ''' at x 80, y 130 after the 5-square move up.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup block runs only when memorizza, called with just its twelfth
                        ' argument set to True, returns "inizio". Any other result leaves this
                        ' sub-step drawing nothing.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' scarica_es is called only in the first step of an exercise, before
                            ' the sheet is drawn. Later steps draw on top of the sheet and grid
                            ' created here and do not redraw them.
                            scarica_es()
                            p_cons8("Sposta la figura di 5 quadretti verso l'alto e poi premi 'Invio'. Per spostare la figura vedi spiegazioni a fianco. ", 70, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            p_foglio_dis_6(350, 560, 0, 110, Color.Transparent, True)
                            ' Refresh repaints the control immediately, so the sheet is already on
                            ' screen before the grid and the figure are drawn over it.
                            MainForm.SourceControl.Refresh()
                            p_reticolo4_bmp(20, 320, 30, 30, 10, 18, Color.Black, Brushes.Blue, 8, 1)
                            ' Step 1 draws the figure with both crea_poligono_pieno_bmp and
                            ' crea_poligono_pieno at the same point, while later steps call only
                            ' the _bmp variant. X is scaled by Scale; y and the figure size are
                            ' scaled by FontScale.
                            crea_poligono_pieno_bmp(80 * Scale, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            crea_poligono_pieno(80 * Scale, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            ' The first two arguments are the cumulative target offset in squares
                            ' from the starting position, horizontal first and then vertical, with
                            ' up counted as positive. So a 5-square move up gives (0, 5). The 30
                            ' matches the third and fourth arguments passed to p_reticolo4_bmp.
                            att_trasl_pol_reg_ret_ok(0, 5, 30, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps call the routine with all zeros. Only sub-step 1 passes
                        ' the target.
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 7 quadretti verso destra e poi premi 'Invio'.", 70, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            ' y goes from 280 to 130, which is 150 units higher, where step 1's
                            ' 5-square move up should have left the figure.
                            crea_poligono_pieno_bmp(80 * Scale, 130 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            ' Targets accumulate: (0, 5) plus 7 squares right gives (7, 5).
                            att_trasl_pol_reg_ret_ok(7, 5, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 5 quadretti verso il basso e poi premi 'Invio'.", 90, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            ' x is 80 plus 7 squares of 30, which gives 290.
                            crea_poligono_pieno_bmp(290 * Scale, 130 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            ' Moving 5 squares down from (7, 5) brings the vertical offset back to
                            ' 0.
                            att_trasl_pol_reg_ret_ok(7, 0, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 7 quadretti verso destra e poi premi 'Invio'.", 90, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            crea_poligono_pieno_bmp(290 * Scale, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            ' (7, 0) plus 7 squares right gives (14, 0).
                            att_trasl_pol_reg_ret_ok(14, 0, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 5 quadretti verso l'alto e poi premi 'Invio'.", 90, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            ' x is 290 plus 210, which gives 500, the position after step 4's move
                            ' right.
                            crea_poligono_pieno_bmp(500 * Scale, 280 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            ' (14, 0) plus 5 squares up gives (14, 5).
                            att_trasl_pol_reg_ret_ok(14, 5, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 6



                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            ' The explanation argument is an empty string here, while the
                            ' translation steps pass spieg_trasl_pol_reg_ret_ok.
                            p_cons8("Spostando questa figura geometrica quali cambiamenti sono avvenuti? Scegli la giusta risposta.", 90, 14, 10, 1, True, "", 1)

                            crea_poligono_pieno_bmp(500 * Scale, 130 * FontScale, Color.Black, Color.Cyan, 2, 50 * FontScale, 5, 0)
                            ' risposte is typed Object, so each risposte(n) index is resolved at
                            ' run time.
                            Dim risposte As Object = {"E' cambiata la posizione della figura sul piano.", "E' cambiata la grandezza della figura.", "E' cambiata la forma della figura.", "E' cambiato l'orientamento della figura (è ruotata)."}
                            ' The answers are shown in the order risposte 2, 1, 3, 0. That puts
                            ' the correct one, risposte(0) about position, in the fourth place.
                            p_c_6({25}, {550}, calc_posx(5, 550, 4, 1), calc_posy(470, 25, 4, 1), 12, {risposte(2), risposte(1), risposte(3), risposte(0)})
                            ' {4} is the displayed position of the correct answer. If the order
                            ' passed to p_c_6 changes, this set has to change too, and so does the
                            ' copy in the sub-step > 1 branch.
                            att_risposte_c({4}, True)

                        End If
                    Case Is > 1
                        att_risposte_c({4}, True)

                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same pattern as esercizio01 with a different figure on an orange sheet: five translations
    ''' and then a question with several correct answers. Horizontal moves are 12 squares (360
    ''' units) or 6 squares (180 units), and vertical moves are 7 squares (210 units). For example,
    ''' x goes from 80 to 440 after the 12-square move right.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' The prompt text sits higher (y 10 instead of 14) than in the other
                            ' steps, which uses the room for the longer definition.
                            p_cons8("Quando una figura viene spostata su di un piano senza cambiarne la forma, la grandezza e senza farla ruotare su sè stessa allora viene effettuata una TRASLAZIONE. Esegui una traslazione 12 quadretti verso destra e poi premi 'Invio'.", 80, 10, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            p_foglio_dis_6(410, 560, 0, 80, Color.Orange, True)
                            MainForm.SourceControl.Refresh()
                            p_reticolo4_bmp(20, 390, 30, 30, 12, 18, Color.Black, Brushes.Blue, 8, 1)
                            crea_poligono_pieno_bmp(80 * Scale, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)
                            crea_poligono_pieno(80 * Scale, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            ' A move of 12 squares right from the start gives the target (12, 0).
                            att_trasl_pol_reg_ret_ok(12, 0, 30, True)

                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 7 quadretti verso l'alto e poi premi 'Invio'.", 70, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)

                            ' The figure is redrawn at x 440, which is 80 plus 12 squares of 30,
                            ' at the same y as step 1.
                            crea_poligono_pieno_bmp(440 * Scale, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            ' (12, 0) plus 7 squares up gives (12, 7).
                            att_trasl_pol_reg_ret_ok(12, 7, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 12 quadretti verso sinistra e poi premi 'Invio'.", 90, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            ' y goes from 346 to 136, which is 210 units or 7 squares up.
                            crea_poligono_pieno_bmp(440 * Scale, 136 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            ' A move of 12 squares left brings the horizontal offset back to 0,
                            ' giving (0, 7).
                            att_trasl_pol_reg_ret_ok(0, 7, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 6 quadretti verso destra e poi premi 'Invio'.", 90, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)
                            crea_poligono_pieno_bmp(80 * Scale, 136 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            ' (0, 7) plus 6 squares right gives (6, 7).
                            att_trasl_pol_reg_ret_ok(6, 7, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Sposta la figura di 7 quadretti verso il basso e poi premi 'Invio'.", 90, 14, 10, 1, True, spieg_trasl_pol_reg_ret_ok, 1)

                            ' x is 80 plus 6 squares of 30, which gives 260.
                            crea_poligono_pieno_bmp(260 * Scale, 136 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)

                            ' Moving 7 squares down from (6, 7) brings the vertical offset back to
                            ' 0.
                            att_trasl_pol_reg_ret_ok(6, 0, 30, True)
                        End If
                    Case Is > 1
                        att_trasl_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Quando si effettua la TRASLAZIONE di una figura su di un piano che cosa rimane uguale? Scegli le giuste risposte.", 90, 14, 10, 1, True, "", 1)

                            crea_poligono_pieno_bmp(260 * Scale, 346 * FontScale, Color.Black, Color.Magenta, 2, 52 * FontScale, 6, 90)
                            Dim risposte As Object = {"La forma della figura.", "La grandezza della figura", "L'orientamento della figura", "La posizione della figura."}
                            ' The display order is risposte 2, 1, 3, 0, which shows orientation,
                            ' size, position and shape.
                            p_c_6({25}, {550}, calc_posx(5, 550, 4, 1), calc_posy(490, 25, 4, 1), 12, {risposte(2), risposte(1), risposte(3), risposte(0)})
                            ' The correct answers are shape (shown 4th), size (2nd) and
                            ' orientation (1st). Position, shown 3rd, is what a translation
                            ' changes, so it is not in the set. The same set is repeated in the
                            ' branch below.
                            att_risposte_c({4, 2, 1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({4, 2, 1}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Three rotation steps of a figure centred on a protractor drawn by p_goniom_bis. In each step
    ''' the last argument of crea_poligono_pieno redraws the figure at the angle the previous target
    ''' reached. att_rotaz_pol_reg_ret_ok receives the cumulative target angle, with clockwise
    ''' counted as positive.
    ''' </summary>
    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Esegui una rotazione di 180 gradi in senso orario e poi premi il pulsante 'Invio'. Il vertice in alto di questa figura segna zero gradi sul goniometro, quindi bisogna ruotare la figura finchè il vertice segna 180 gradi, cioè mezzo angolo giro. Per ruotare la figura leggi le spiegazioni a fianco.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.SourceControl.Refresh()

                            ' The protractor is drawn only in step 1; steps 2 and 3 keep it and
                            ' redraw just the figure.
                            p_goniom_bis(280, 240, 12, Brushes.Black, 200, 24)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 3, 0)

                            ' The target is measured from the starting angle of 0, so a 180-degree
                            ' clockwise turn gives 180.
                            att_rotaz_pol_reg_ret_ok(180, 5, 30, True)


                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Ruota la figura di altri 30 gradi in senso orario.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)

                            ' The angle argument of 180 starts the figure at step 1's target.
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 3, 180)
                            ' 180 plus 30 degrees clockwise gives 210.
                            att_rotaz_pol_reg_ret_ok(210, 5, 30, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Esegui una rotazione antioraria di 60 gradi.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 3, 210)
                            ' An anticlockwise turn subtracts, so 210 minus 60 gives 150.
                            att_rotaz_pol_reg_ret_ok(150, 5, 30, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same flow as esercizio03, using 5 instead of 3 as the figure's seventh argument and 40
    ''' instead of 24 as the last argument of p_goniom_bis. The steps turn by 36, 18 and 36 degrees.
    ''' </summary>
    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Esegui una rotazione di 36 gradi in senso orario e poi premi il pulsante 'Invio'. Il vertice in alto di questa figura segna zero gradi sul goniometro, quindi bisogna ruotare la figura finchè il vertice segna 36 gradi.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.SourceControl.Refresh()

                            p_goniom_bis(280, 240, 12, Brushes.Black, 200, 40)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 5, 0)
                            ' The third argument is 9 here, where esercizio03 used 30. The turns
                            ' of 36, 18 and 36 are all multiples of 9.
                            att_rotaz_pol_reg_ret_ok(36, 5, 9, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Ruota la figura di altri 18 gradi in senso orario.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 5, 36)
                            ' 36 plus 18 degrees clockwise gives 54, and the figure starts at 36.
                            att_rotaz_pol_reg_ret_ok(54, 5, 9, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Esegui una rotazione di 36 gradi (quando non si specifica il senso di rotazione si intende il senso orario).", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Magenta, Color.Magenta, 2, 180 * FontScale, 5, 54)
                            ' The prompt gives no direction, and the target treats the turn as
                            ' clockwise: 54 plus 36 gives 90.
                            att_rotaz_pol_reg_ret_ok(90, 5, 9, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Rotations with negative targets for anticlockwise turns. The figure is redrawn at each
    ''' previous target, in the same way as esercizio03.
    ''' </summary>
    Private Sub esercizio05()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Esegui una rotazione antioraria di un angolo piatto e poi premi il pulsante 'Invio'. Ricorda che un angolo piatto è mezzo angolo giro cioè 180 gradi, quindi devi ruotare all'indietro per 180 gradi.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.SourceControl.Refresh()

                            p_goniom_bis(280, 240, 12, Brushes.Black, 200, 24)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Orange, Color.Orange, 2, 180 * FontScale, 3, 0)

                            ' An anticlockwise half turn from 0 gives a target of -180, checked
                            ' with a third argument of 15.
                            att_rotaz_pol_reg_ret_ok(-180, 5, 15, True)


                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Ruota la figura di un angolo retto in senso orario cioè un quarto di giro, vale a dire 90 gradi.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)

                            ' The figure starts at -180, the angle step 1 aimed for.
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Orange, Color.Orange, 2, 180 * FontScale, 3, -180)
                            ' -180 plus 90 degrees clockwise gives -90.
                            att_rotaz_pol_reg_ret_ok(-90, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Esegui una rotazione antioraria di un angolo piatto cioè mezzo angolo giro (180 gradi).", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.Orange, Color.Orange, 2, 180 * FontScale, 3, -90)
                            ' -90 minus 180 gives -270. The target is not wrapped into the range 0
                            ' to 360.
                            att_rotaz_pol_reg_ret_ok(-270, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Repeats the steps and targets of esercizio05 in a different colour. The prompt asks the user
    ''' to work without the protractor.
    ''' </summary>
    Private Sub esercizio06()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' The fifth argument of p_cons8 is 1 in this first step, where the
                            ' rotation exercises otherwise pass 2.
                            p_cons8("Prova ora senza goniometro. Esegui una rotazione antioraria di un angolo piatto e poi premi il pulsante 'Invio'. Ricorda che un angolo piatto è mezzo angolo giro cioè 180 gradi, quindi devi ruotare all'indietro per 180 gradi.", 110, 12, 10, 1, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            p_foglio_dis_6(480, 560, 0, 120, Color.Transparent, True)
                            MainForm.SourceControl.Refresh()

                            ' An x of 2800 instead of 280 draws the protractor far to the right of
                            ' where esercizio03 to esercizio05 place it, which matches a prompt
                            ' that asks to work without it.
                            p_goniom_bis(2800, 240, 12, Brushes.Black, 200, 24)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.GreenYellow, Color.GreenYellow, 2, 180 * FontScale, 3, 0)

                            att_rotaz_pol_reg_ret_ok(-180, 5, 15, True)


                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Ruota la figura di un angolo retto in senso orario cioè un quarto di giro, vale a dire 90 gradi.", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)

                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.GreenYellow, Color.GreenYellow, 2, 180 * FontScale, 3, -180)
                            ' As in esercizio05: -180 plus a 90-degree clockwise turn gives -90.
                            att_rotaz_pol_reg_ret_ok(-90, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Esegui una rotazione antioraria di un angolo piatto cioè mezzo angolo giro (180 gradi).", 110, 12, 10, 2, True, spieg_rotaz_pol_reg_ret_ok, 1)
                            crea_poligono_pieno(270 * Scale, 220 * FontScale, Color.GreenYellow, Color.GreenYellow, 2, 180 * FontScale, 3, -90)
                            ' -90 minus a 180-degree anticlockwise turn gives -270.
                            att_rotaz_pol_reg_ret_ok(-270, 5, 15, True)
                        End If
                    Case Is > 1
                        att_rotaz_pol_reg_ret_ok(0, 0, 0, 0)
                End Select
        End Select
    End Sub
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
    ''' If ResultPanel is hidden, only p_schermo runs. If it is visible, n_intervento is reset to 0,
    ''' scarica_tutto runs, and the current exercise is dispatched again through ritorno.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case = False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub 'se premo su un bottone in altro inizio, faccio partire il programma (se non ho premuto il bottone 'ritorno')
    ''' <summary>
    ''' eserc(n) holds the number of steps in exercise n and matches the CurrentExercise Case
    ''' branches in esercizioNN. That is 6 for the first two exercises, 3 for each rotation
    ''' exercise, and 0 for exercises 7 to 12. ult_eserc is 6, the last exercise that has steps. The
    ''' exercise, step and sub-step counters restart at 1 and NumberCount at 0 before
    ''' prep_intervento is called.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 3
        eserc(4) = 3
        eserc(5) = 3
        eserc(6) = 3
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ult_eserc = 6
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        prep_intervento()
    End Sub 'preparo gli interventi
    ''' <summary>
    ''' Public entry point that lets other code reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Updates the remaining count and then runs the exercise chosen by esercx. The exercise sub
    ''' reads CurrentExercise and sotto_es itself.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises come after the current one. For example, with ult_eserc 6 and
        ' esercx 2 the box reads 4. The integer is converted to text implicitly.
        MainForm.conta_es.text = ult_eserc - esercx

        ' If esercx is outside 1 to 12, no Case matches and nothing runs.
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
