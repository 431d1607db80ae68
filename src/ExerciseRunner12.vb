''' <summary>
''' Runs two guided word problems step by step, using the shared counters esercx, CurrentExercise
''' and sotto_es. prep_int fills the eserc table, sets esercx, CurrentExercise, sotto_es and
''' sotto_sotto_es to 1, and then calls prep_intervento. inizio calls p_schermo while ResultPanel is
''' hidden; when it is visible, inizio resets n_intervento, calls scarica_tutto and then ritorno.
''' ritorno shows ult_eserc minus esercx in conta_es and picks the exercise routine from esercx.
''' Inside an exercise, CurrentExercise selects the step, and sotto_es chooses between first-entry
''' setup (gated by memorizza returning "inizio") and the repeated handler call on later sub-steps.
''' </summary>
Module ExerciseRunner12

    ''' <summary>
    ''' Chocolate problem in three operations, whose expected answers chain from step to step: 27 x
    ''' 3 = 81, then 81 + 24 = 105, then 105 : 15 = 7 chocolates each.
    ''' </summary>
    Private Sub esercizio01()

        ' Each case is one step of the problem. Steps run in order 1 to 10, and each step's setup
        ' builds on labels and grids left by the one before.
        Select Case CurrentExercise

            Case 1

                Select Case sotto_es

                    Case 1

                        ' Setup runs only when memorizza, called with True in its twelfth
                        ' position, returns "inizio". Any other return skips the whole screen
                        ' build for this step.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)

                            ' The string keys select which problem text is shown; esercizio02
                            ' passes its own keys and different sizes.
                            p_rtb(120, 560, 0, 90, Color.Yellow, "probl_31", "f.i.n.e.31")

                            ' The font size scales with FontScale, so 12 becomes 18 when FontScale
                            ' is 1.5.
                            Dim fv() = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            Dim cv() = {Color.Black}
                            ' The first four prompts are the data rows that step 2 fills in this
                            ' order. The fifth is the answer line that step 9 completes through
                            ' TableData(5).
                            Dim t() As Object = {"Confezioni da 3 cioccolatini =  ", "Cioccolatini nelle confezioni piccole = ", "Cioccolatini nella confezione grande = ", "Compagni di classe = ", "Ogni compagno di Marco riceve ....... cioccolatini."}
                            Dim vt() = {1, 1, 1, 1, 1}

                            ' The two integer arrays give one value per prompt. The four data rows
                            ' are 30 apart (250 to 340), and the answer row sits apart at 540 with
                            ' 550 in place of 350.
                            p_t({28}, New Integer() {350, 350, 350, 350, 550}, t, vt, New Integer() {250, 280, 310, 340, 540}, {Color.Yellow}, cv, fv)

                            ' Creates three white labels, 35 apart, with empty text. Their indices
                            ' 1 to 3 are the second argument of att_scrivi_etich_mult_t2_3 in
                            ' steps 3, 5 and 7 and the t2_t indices written in steps 5, 7 and 9.
                            p_t2_7({250}, {30}, {1, 1, 1}, New Integer() {419, 454, 489}, {Color.White}, New String() {"", "", ""}, 14)

                            ' Section headers for data, operations and answer, placed at 230, 400
                            ' and 520.
                            p_l2_7({20}, New Integer() {100}, New Integer() {1, 1, 1}, New Integer() {230, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})

                            ' This step supplies no expected answer; it only presents the problem.
                            att_niente()

                        End If

                    ' Every later sub-step calls the same handler again without repeating the
                    ' screen setup.
                    Case Is > 1

                        att_niente()

                End Select

            Case 2

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)

                            ' Expected values in the same order as the data prompts: 27 boxes, 3
                            ' per box, 24 in the big box, 15 classmates. The integer array pairs
                            ' each value with rows 1 to 4.
                            att_scrivi_tab_t_3(New String() {"27", "3", "24", "15"}, New Integer() {1, 2, 3, 4}, TableData, True)

                        End If

                    Case Is > 1

                        ' Expected values are passed only on sub-step 1; later sub-steps pass
                        ' zeros in every position.
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

            Case 3

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons1("Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'.")
                            ' Lists every accepted spelling of the first operation. Because
                            ' multiplication commutes, both 27x3 and 3x27 are accepted, each with
                            ' or without a trailing "=". The 1 targets the first white label.
                            att_scrivi_etich_mult_t2_3(New String() {"27x3", "27x3=", "3x27", "3x27="}, 1, True)


                        End If

                    Case Is > 1

                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 4

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                            Dim p$() = {"2", "7", "x", "3", "="}

                            ' Lays out 27 x 3 in column form. The two integer arrays pair each
                            ' symbol with a value, giving 2 and 7 on row 2 next to x, and 3 with =
                            ' on row 3. The fifth and sixth arguments, 5 and 5, are repeated by
                            ' att_operaz_2 below.
                            p_operaz(280, 350, 30, 30, 5, 5, p, New Integer() {2, 3, 4, 3, 4}, New Integer() {2, 2, 2, 3, 3}, {2}, {4}, {3}, 18, 1)

                            ' The expected digits "1","8" spell 81 from right to left, paired with
                            ' positions 3 and 2 on row 4. The trailing 5, 5, 1 match the fifth,
                            ' sixth and last arguments of p_operaz above and must change with
                            ' them.
                            att_operaz_2(New String() {"1", "8"}, {3, 2}, {4, 4}, {0}, New Object() {"Scrivi il risultato"}, New Integer() {0}, 5, 5, 1)


                        End If

                    Case Is > 1

                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 5

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' The bound 25 equals 5 x 5, the two size arguments passed to p_operaz
                            ' in step 4. If that grid changes size, this loop bound must change
                            ' too.
                            For LoopIndex = 1 To 25

                                op_t(LoopIndex).visible = False

                            Next

                            For LoopIndex = 1 To 10

                                ' Clears the tag of each of the ten line labels before hiding
                                ' them.
                                LineLabels(LoopIndex).tag = ""

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).visible = False

                            Next

                            ' Hides the cursor before the step switches from the grid to the
                            ' labels.
                            MainForm.curs.Visible = False

                            ' Writes the completed first operation, with its result, into label 1
                            ' before the second label is asked for.
                            t2_t(1).Text = "27 x 3 = 81"

                            p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                            ' Accepts 81+24 or 24+81, with or without "=". The 2 targets the
                            ' second white label.
                            att_scrivi_etich_mult_t2_3(New String() {"81+24", "81+24=", "24+81", "24+81="}, 2, True)


                        End If

                    Case Is > 1

                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 6

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                            Dim p$() = {"8", "1", "+", "2", "4", "="}

                            ' Lays out 81 + 24 in column form: 8, 1 and + on row 2, then 2, 4 and
                            ' = on row 3, on a 6 by 5 grid.
                            p_operaz(310, 320, 30, 30, 6, 5, p, New Integer() {3, 4, 5, 3, 4, 5}, New Integer() {2, 2, 2, 3, 3, 3}, {2}, {4}, {4}, 18, 1)

                            ' The digits "5","0","1" at positions 4, 3 and 2 spell 105 from right
                            ' to left. The trailing 6, 5, 1 mirror the p_operaz call above.
                            att_operaz_2(New String() {"5", "0", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Scrivi il risultato"}, New Integer() {0}, 6, 5, 1)

                        End If

                    Case Is > 1

                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 7

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' The bound 30 is 6 x 5, the grid size used in step 6.
                            For LoopIndex = 1 To 30

                                op_t(LoopIndex).visible = False

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).tag = ""

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).visible = False

                            Next

                            MainForm.curs.Visible = False

                            ' Stores the second operation with its result in label 2.
                            t2_t(2).Text = "81 + 24 = 105"

                            p_cons3("Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'.", "", 3)

                            ' Only dividend-first forms are listed, because 15:105 is not the same
                            ' operation.
                            att_scrivi_etich_mult_t2_3(New String() {"105:15", "105:15="}, 3, True)


                        End If

                    Case Is > 1

                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 8

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                            Dim p$() = {"1", "0", "5", ":", "1", "5", "="}

                            ' Lays out 105 : 15 = on a single row at columns 2 to 8 of a 10 by 5
                            ' grid. The last argument is 0 here, where the column-form sums above
                            ' passed 1.
                            p_operaz(300, 380, 30, 30, 10, 5, p, New Integer() {2, 3, 4, 5, 6, 7, 8}, New Integer() {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)

                            ' "7" is the quotient, at column 9 on row 2 after the = at column 8.
                            ' The remaining digits sit on rows 3 and 4. The trailing 10, 5, 0
                            ' mirror p_operaz.
                            att_operaz_2(New String() {"7", "5", "0", "1", "0"}, {9, 4, 3, 2, 4}, {2, 3, 3, 3, 4}, {4}, New Object() {"Scrivi il risultato"}, New Integer() {0}, 10, 5, 0)

                        End If

                    Case Is > 1

                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 9

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' The bound 50 is 10 x 5, the grid size used in step 8.
                            For LoopIndex = 1 To 50

                                op_t(LoopIndex).visible = False

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).tag = ""

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).visible = False

                            Next

                            MainForm.curs.Visible = False

                            ' Fills the last operation label, so all three operations are complete
                            ' before the answer is asked for.
                            t2_t(3).Text = "105 : 15 = 7"

                            p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)

                            ' Expects "7" in the answer prompt TableData(5), with " cioccolatini."
                            ' as the text that follows.
                            att_scrivi_etich_mezzo_t("7", TableData(5), " cioccolatini.", 7, False)

                        End If

                    Case Is > 1

                        ' Unlike the other steps, later sub-steps here repeat exactly the same
                        ' arguments as sub-step 1.
                        att_scrivi_etich_mezzo_t("7", TableData(5), " cioccolatini.", 7, False)


                End Select

            Case 10

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' Final step: shows the closing message and expects no input.
                            p_cons1("Il problema  è finito, puoi procedere.")

                            att_niente()

                        End If

                    Case Is > 1

                        att_niente()

                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Sticker-album problem in three operations, with two answers: 96 : 12 = 8 stickers per page,
    ''' 112 : 8 = 14 pages filled by Paolo, 32 - 14 = 18 pages left. It has 11 steps because each
    ''' answer gets its own step.
    ''' </summary>
    Private Sub esercizio02()

        Select Case CurrentExercise

            Case 1

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)

                            ' Uses its own text keys and a taller region (150 against 120) at a
                            ' different offset (70 against 90) than esercizio01.
                            p_rtb(150, 560, 0, 70, Color.Yellow, "probl_32", "f.i.n.e.32")

                            Dim fv() = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            Dim cv() = {Color.Black}
                            ' Six prompts: four data rows, then two answer lines that steps 9 and
                            ' 10 complete through TableData(5) and TableData(6).
                            Dim t() As Object = {"Figurine di Luca =  ", "Pagine riempite dell'album di Luca = ", "Pagine che compomgono l'album = ", "Figurine di Paolo = ", "Paolo riempie ....... pagine.", "A Paolo rimangono da riempire ....... pagine."}
                            Dim vt() = {1, 1, 1, 1, 1, 1}

                            ' The sixth prompt takes 570, 30 below the first answer line at 540.
                            p_t({28}, New Integer() {350, 350, 350, 350, 550, 550}, t, vt, New Integer() {250, 280, 310, 340, 540, 570}, {Color.Yellow}, cv, fv)

                            p_t2_7({250}, {30}, {1, 1, 1}, New Integer() {419, 454, 489}, {Color.White}, New String() {"", "", ""}, 14)

                            p_l2_7({20}, New Integer() {100}, New Integer() {1, 1, 1}, New Integer() {230, 400, 520}, {"Dati", "Operazioni", "Risposte"}, 10, {Color.LightCyan})

                            att_niente()

                        End If

                    Case Is > 1

                        att_niente()

                End Select

            Case 2

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)

                            ' Expected data in prompt order: 96 stickers, 12 pages filled, 32
                            ' pages in the album, 112 stickers.
                            att_scrivi_tab_t_3(New String() {"96", "12", "32", "112"}, New Integer() {1, 2, 3, 4}, TableData, True)

                        End If

                    Case Is > 1

                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

            Case 3

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' The instruction asks for the stickers per page of the first album
                            ' first, so the first operation is the division 96:12.
                            p_cons1("Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'(calcola prima le figurine del primo album).")
                            ' Only the dividend-first forms are accepted for division.
                            att_scrivi_etich_mult_t2_3(New String() {"96:12", "96:12="}, 1, True)


                        End If

                    Case Is > 1

                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 4

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                            Dim p$() = {"9", "6", ":", "1", "2", "="}

                            ' Lays out 96 : 12 = on one row at columns 2 to 7 of a 9 by 5 grid.
                            p_operaz(280, 350, 30, 30, 9, 5, p, New Integer() {2, 3, 4, 5, 6, 7}, New Integer() {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)

                            ' "8" at column 8 on row 2 is the quotient after the =. The digits 6,
                            ' 9 (columns 3, 2) and 0 fill rows 3 and 4. The trailing 9, 5, 0
                            ' mirror p_operaz.
                            att_operaz_2(New String() {"8", "6", "9", "0"}, {8, 3, 2, 3}, {2, 3, 3, 4}, {3}, New Object() {"Scrivi il risultato"}, New Integer() {0}, 9, 5, 0)


                        End If

                    Case Is > 1

                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 5

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' The bound 45 is 9 x 5, the grid size from step 4.
                            For LoopIndex = 1 To 45

                                op_t(LoopIndex).visible = False

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).tag = ""

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).visible = False

                            Next

                            MainForm.curs.Visible = False

                            ' Label 1 receives the first operation with its result.
                            t2_t(1).Text = "96 : 12 = 8"

                            p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                            ' Uses the result 8 from the first operation as the divisor.
                            att_scrivi_etich_mult_t2_3(New String() {"112:8", "112:8="}, 2, True)


                        End If

                    Case Is > 1

                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 6

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                            Dim p$() = {"1", "1", "2", ":", "8", "="}

                            ' Lays out 112 : 8 = at columns 2 to 7 of a 10 by 5 grid.
                            p_operaz(270, 370, 30, 30, 10, 5, p, New Integer() {2, 3, 4, 5, 6, 7}, New Integer() {2, 2, 2, 2, 2, 2}, {2}, {4}, {4}, 18, 0)

                            ' The quotient digits "1" and "4" sit at columns 8 and 9 on row 2,
                            ' giving 14. The "3","2" on row 3 and the "0" on row 4 fill the lower
                            ' rows.
                            att_operaz_2(New String() {"1", "3", "2", "4", "0"}, {8, 3, 4, 9, 4}, {2, 3, 3, 2, 4}, {0}, New Object() {"Scrivi il risultato"}, New Integer() {0}, 10, 5, 0)

                        End If

                    Case Is > 1

                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 7

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' The bound 50 is 10 x 5, the grid size from step 6.
                            For LoopIndex = 1 To 50

                                op_t(LoopIndex).visible = False

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).tag = ""

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).visible = False

                            Next

                            MainForm.curs.Visible = False

                            t2_t(2).Text = "112 : 8 = 14"

                            p_cons3("Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'.", "", 3)

                            ' Subtraction does not commute, so only 32-14 is accepted, with or
                            ' without "=".
                            att_scrivi_etich_mult_t2_3(New String() {"32-14", "32-14="}, 3, True)


                        End If

                    Case Is > 1

                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 8

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                            Dim p$() = {"3", "2", "-", "1", "4", "="}

                            ' Lays out 32 - 14 in column form on a 5 by 5 grid, with the last
                            ' argument back to 1 as in the column additions.
                            p_operaz(260, 380, 30, 30, 5, 5, p, New Integer() {2, 3, 4, 2, 3, 4}, New Integer() {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)

                            ' "8","1" at positions 3 and 2 spell 18 from right to left.
                            att_operaz_2(New String() {"8", "1"}, {3, 2}, {4, 4}, {0}, New Object() {"Scrivi il risultato"}, New Integer() {0}, 5, 5, 1)


                        End If

                    Case Is > 1

                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 9

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' The bound 25 is 5 x 5, the grid size from step 8.
                            For LoopIndex = 1 To 25

                                op_t(LoopIndex).visible = False

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).tag = ""

                            Next

                            For LoopIndex = 1 To 10

                                LineLabels(LoopIndex).visible = False

                            Next

                            MainForm.curs.Visible = False

                            t2_t(3).Text = "32 - 14 = 18"

                            p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)

                            ' The first answer, 14 pages, goes into TableData(5). The last
                            ' argument is False here and True in the following step.
                            att_scrivi_etich_mezzo_t("14", TableData(5), " pagine.", 7, False)

                        End If

                    Case Is > 1

                        att_scrivi_etich_mezzo_t("14", TableData(5), " pagine.", 7, False)


                End Select

            Case 10

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            p_cons3("Completa il cartellino con la seconda risposta.", spieg_scrivi_etich_mezzo_t, 1)

                            ' The second answer, 18 pages, goes into TableData(6). This is the
                            ' only call in the module that passes True as the last argument.
                            att_scrivi_etich_mezzo_t("18", TableData(6), " pagine.", 7, True)

                        End If

                    Case Is > 1

                        att_scrivi_etich_mezzo_t("18", TableData(6), " pagine.", 7, True)


                End Select

            Case 11

                Select Case sotto_es

                    Case 1

                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                            ' Final step: shows the closing message and expects no input.
                            p_cons1("Il problema  è finito, puoi procedere.")

                            att_niente()

                        End If

                    Case Is > 1

                        att_niente()

                End Select


        End Select

    End Sub

    Private Sub esercizio03()

    End Sub

    Private Sub esercizio04()

    End Sub

    Private Sub esercizio05()

    End Sub

    Private Sub esercizio06()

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
    ''' Entry point. ResultPanel's visibility decides between building the screen and resuming the
    ''' current exercise.
    ''' </summary>
    Public Sub inizio()

        If MainForm.ResultPanel.Visible = False Then

            p_schermo()


        ElseIf MainForm.ResultPanel.Visible = True Then

            ' n_intervento is reset before scarica_tutto and ritorno run, so the resumed exercise
            ' starts with it at 0.
            n_intervento = 0

            scarica_tutto()

            ritorno()


        End If

    End Sub
    ''' <summary>
    ''' Sets the counters first and calls prep_intervento last, so prep_intervento sees the starting
    ''' values. With ult_eserc 2 and esercx 1, ritorno later shows 1 in conta_es. The value 11 in
    ''' eserc(2) equals the highest step of esercizio02.
    ''' </summary>
    Public Sub prep_int()

        'numero problema
        eserc(1) = 10

        'numero ultimo esercizio
        eserc(2) = 11

        'numero intervento corrispondente a ciascun esercizio
        eserc(3) = 1
        eserc(4) = 1
        ' Entries 5 to 12 are set to 0, while entries 3 and 4 hold 1.
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0


        'numero ultimo intervento
        ult_eserc = 2

        'numero esercizio corrente
        esercx = 1

        'numero somministrazione
        CurrentExercise = 1

        'numero sotto_esercizio
        sotto_es = 1

        'sotto_sotto_esercizio
        sotto_sotto_es = 1

        'numero soluzioni
        NumberCount = 0


        'preparazione
        prep_intervento()

    End Sub
    ''' <summary>
    ''' Public way in to ritorno, which is private.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub

    ''' <summary>
    ''' Refreshes the counter display and then runs the current step of the exercise chosen by
    ''' esercx.
    ''' </summary>
    Private Sub ritorno()

        ' The integer difference is assigned to the text: 2 - 1 shows "1" during the first
        ' exercise and 2 - 2 shows "0" during the second.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Values of esercx outside 1 to 12 match no case, so nothing runs.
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
