''' <summary>
''' Runs a two-problem arithmetic lesson made of step-by-step sub-exercises. The first problem finds
''' the net weight of tuna cans in hg and the second the weight of jam jars in kg. prep_int fills
''' the per-problem step counts in eserc and the counters esercx, CurrentExercise and sotto_es, then
''' hands off to ScreenPreparer. inizio and ritorno_int both lead to ritorno, which uses esercx to
''' pick the problem routine. That routine then uses CurrentExercise to pick one step. Inside each
''' step, sotto_es = 1 builds the screen and arms the input, while later passes only re-arm or
''' disarm it.
''' </summary>
Module ExerciseRunner8

    ''' <summary>
    ''' Tuna-can problem in ten steps, matching eserc(1) = 10: data, three operations (40g = 0,4hg,
    ''' 2,2 - 0,4 = 1,8, 1,8 x 75 = 135), two answers, and a closing message. Each block ends in
    ''' Return, so one call runs only the step matching CurrentExercise.
    ''' </summary>
    Private Sub esercizio01()
        ' Step 1 only lays out the problem screen and waits; it takes no answer.
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                ' Every step makes this same call, with True as the only non-Nothing argument, in
                ' the twelfth position. Only the "inizio" result builds the step; any other result
                ' falls out of the Select with nothing done.
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                        ' The two string arguments name the problem text and its end marker, and
                        ' both are tied to problem 22 by their suffix.
                        prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_22", "f.i.n.e.22")
                        ' Writes five yellow labels at y 250, 280, 310, 540 and 570: three data
                        ' prompts, then two answer sentences lower down. Font size scales with
                        ' FontScale, so 12 becomes 18 when FontScale is 1.5.
                        prep_tx.p_t({28}, {350, 350, 350, 550, 550},
                                    New Object() {"Peso lordo di una scat. di tonno =  ", "Tara di una scat. di tonno = ",
                                                  "Numero di scatolette = ",
                                                  "Il peso netto di una scatoletta di tonno è di ....... hg.",
                                                  "Il peso netto di tutte le scatolette di tonno è di ....... hg."},
                                    {1, 1, 1, 1, 1}, {250, 280, 310, 540, 570}, {Color.Yellow}, {Color.Black},
                                    {New Font("arial", CSng(12 * FontScale), FontStyle.Bold)})
                        ' Three white entry boxes at y 419, 454 and 489, one per operation, which
                        ' steps 3, 4 and 6 fill as cartellino 1, 2 and 3.
                        prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14) ' caselle per i numeri  ###
                        ' Section headings at y 230, 400 and 520 sit just above the data labels,
                        ' the operation boxes and the answer sentences.
                        prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposte"}, 10, {Color.LightCyan})

                        ' Shows nothing to answer; the step only waits for the student to move on.
                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
            Return
        End If


        If CurrentExercise = 2 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                        ' Accepted data values in display order: gross weight 2,2hg, tare 40g,
                        ' count 75. Units are part of the expected text, so "2,2" alone would not
                        ' match "2,2hg".
                        att_scrivi_tab_t_3({"2,2hg", "40g", "75"}, {1, 2, 3, 4}, TableData, True)

                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)  ' così metto false sul flag_input
            End If
            Return
        End If


        If CurrentExercise = 3 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons1("Scrivi nel cartellino bianco la prima operazione (equivalenza) e poi premi 'Invio'.")
                        ' Cartellino 1 takes the tare conversion 40g = 0,4hg, which puts both
                        ' weights in hg before the subtraction.
                        att_scrivi_etich_mult_t2_3({"40g=0,4hg", "40g=0,4hg"}, 1, True)

                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)  ' così metto false sul flag_input
            End If
            Return
        End If

        If CurrentExercise = 4 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                        ' Cartellino 2 accepts the subtraction with or without the trailing "=",
                        ' since the result is computed on the grid in the next step.
                        att_scrivi_etich_mult_t2_3({"2,2-0,4", "2,2-0,4="}, 2, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 5 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                        ' Draws 2,2 - 0,4 on a 5 by 5 grid. Each string sits at the matching
                        ' column and row pair: "2," at column 2, row 2, "2" at column 3, row 2,
                        ' and "-" at column 4, row 2. Row 3 holds "0,", "4" and "=" in the same
                        ' columns.
                        prep_operaz.p_operaz(300, 400, 30, 30, 5, 5, {"2,", "2", "-", "0,", "4", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 14, 1) ' scritte vere
                        ' Expected result cells: "1" and "," at column 2 and "8" at column 3, all
                        ' on row 4, which reads 1,8 under the operands. The trailing 5, 5 match
                        ' the grid size passed to p_operaz.
                        attiva.att_operaz_virgola({"8", "1", ","}, {3, 2, 2}, {4, 4, 4}, New Integer(0) {}, New Object() {"Scrivi il risultato"}, New Integer(0) {}, 5, 5, 1)
                End Select
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
            Return
        End If
        If CurrentExercise = 6 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' Hides all 25 grid cells of the 5 by 5 grid from step 5 before moving
                        ' back to the cartellini.
                        For LoopIndex = 1 To 25
                            op_t(LoopIndex).visible = False
                        Next
                        For LoopIndex = 1 To 2
                            LineLabels(LoopIndex).visible = False
                        Next
                        For LoopIndex = 1 To 2
                            LineLabels(LoopIndex).tag = ""
                        Next
                        MainForm.curs.Visible = False
                        ' Fills cartellino 2 with the finished subtraction, since the student
                        ' typed it without the result in step 4.
                        t2_t(2).Text = "2,2 - 0,4 = 1,8"
                        prep_cons.p_cons3("Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'.", "", 3)
                        ' Both factor orders are accepted, each with or without the trailing "=".
                        att_scrivi_etich_mult_t2_3({"1,8x75", "1,8x75=", "75x1,8", "75x1,8="}, 3, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)  ' così metto false sul flag_input
            End If
            Return
        End If

        If CurrentExercise = 7 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                        ' Draws 1,8 x 75 on a 7 by 7 grid. "1,", "8" and "x" sit in columns 4 to 6
                        ' of row 2, and "7", "5" and "=" in the same columns of row 3.
                        prep_operaz.p_operaz(340, 280, 30, 30, 7, 7, {"1,", "8", "x", "7", "5", "="}, {4, 5, 6, 4, 5, 6}, {2, 2, 2, 3, 3, 3}, {4, 2}, {4, 6}, {3, 4}, 14, 1)
                        ' Expected partial products. Row 4 holds "9" and "0" in columns 4 and 5,
                        ' from 18 x 5. Row 5 holds 1, 2 and 6 in columns 2 to 4 with "-" in column
                        ' 5, giving 18 x 7 shifted one place. Row 6 reads 1 3 5 0 across columns 2
                        ' to 5, with the comma sharing column 4, which gives 135,0.
                        attiva.att_operaz_virgola({"0", "9", "-", "6", "2", "1", "0", "5", "3", "1", ","}, {5, 4, 5, 4, 3, 2, 5, 4, 3, 2, 4}, {4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}, {6}, New Object() {"Scrivi il risultato"}, New Integer(0) {}, 7, 7, 1)
                End Select
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
            Return
        End If
        If CurrentExercise = 8 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' 49 cells is the full 7 by 7 grid used in step 7.
                        For LoopIndex = 1 To 49
                            op_t(LoopIndex).visible = False
                        Next
                        For LoopIndex = 1 To 2
                            LineLabels(LoopIndex).visible = False
                        Next
                        For LoopIndex = 1 To 2
                            LineLabels(LoopIndex).tag = ""
                        Next
                        MainForm.curs.Visible = False
                        ' Cartellino 3 gets the complete multiplication 1,8 x 75 = 135, since step
                        ' 6 took it without the result.
                        t2_t(3).Text = "1,8 x 75 = 135"
                        prep_cons.p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                        ' The student completes the first answer sentence with the known value 1,8
                        ' and the unit " hg.".
                        vecchie.att_scrivi_etich_mezzo_t("1,8", TableData(4), " hg.", 7, True)
                End Select
            ElseIf sotto_es > 1 Then
                ' Unlike the cartellino steps, later passes repeat the first-pass call with the
                ' same arguments instead of a call with zeros.
                vecchie.att_scrivi_etich_mezzo_t("1,8", TableData(4), " hg.", 7, True)
            End If
            Return
        End If
        If CurrentExercise = 9 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                        ' The second answer sentence takes 135 hg, the net weight per can (1,8 hg)
                        ' times 75 cans.
                        vecchie.att_scrivi_etich_mezzo_t("135", TableData(5), " hg.", 7, True)
                End Select
            ElseIf sotto_es > 1 Then
                ' Repeats the first-pass arguments, as in step 8.
                vecchie.att_scrivi_etich_mezzo_t("135", TableData(5), " hg.", 7, True)
            End If
            Return
        End If
        If CurrentExercise = 10 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' Last step of the problem; CurrentExercise 10 equals eserc(1), so there
                        ' are no further steps.
                        prep_cons.p_cons1("Il problema  è finito, puoi procedere.")
                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
            Return
        End If

    End Sub

    ''' <summary>
    ''' Jam-jar problem in eight steps, matching eserc(2) = 8. Net plus tare gives 750 g per jar,
    ''' times 34 jars gives 25500 g, then the conversion gives 25,5 kg. The layout mirrors
    ''' esercizio01 but has one answer line.
    ''' </summary>
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                        prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_23", "f.i.n.e.23")
                        ' Four labels this time: three data prompts and one answer sentence at y
                        ' 540.
                        prep_tx.p_t({28}, {350, 350, 350, 550},
                                    New Object() {"Vasetti di marmell. =  ", "Peso netto di un vasetto di marmell. = ", "Tara di un vasetto di marmell. = ",
                                                  "34 vasetti di marmellata pesano ....... kg."},
                                    {1, 1, 1, 1}, {250, 280, 310, 540}, {Color.Yellow}, {Color.Black},
                                    {New Font("arial", CSng(12 * FontScale), FontStyle.Bold)})
                        prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14) ' caselle per i numeri  ###
                        prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})


                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
            Return
        End If

        If CurrentExercise = 2 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                        ' Accepted data in display order: count 34, net 500g, tare 250g. This
                        ' differs from esercizio01, where the count comes last.
                        att_scrivi_tab_t_3({"34", "500g", "250g"}, {1, 2, 3, 4}, TableData, True)

                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)  ' così metto false sul flag_input
            End If
            Return
        End If


        If CurrentExercise = 3 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons1("Scrivi nel cartellino bianco la prima operazione con il risultato e poi premi 'Invio'.")
                        ' Here the first operation must include its result, and either addend
                        ' order is accepted.
                        att_scrivi_etich_mult_t2_3({"500+250=750", "250+500=750"}, 1, True)

                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)  ' così metto false sul flag_input
            End If
            Return
        End If

        If CurrentExercise = 4 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                        ' Cartellino 2 takes the multiplication in either factor order, with or
                        ' without "=".
                        att_scrivi_etich_mult_t2_3({"750x34", "750x34=", "34x750", "34x750="}, 2, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If


        If CurrentExercise = 5 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                        ' 750 x 34 on an 8-column by 7-row grid. Row 2 holds "7", "5", "0" and "x"
                        ' in columns 4 to 7, and row 3 holds "3", "4" and "=" in columns 5 to 7.
                        prep_operaz.p_operaz(310, 320, 30, 30, 8, 7, {"7", "5", "0", "x", "3", "4", "="}, {4, 5, 6, 7, 5, 6, 7}, {2, 2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {4, 5}, 14, 1)
                        ' Expected cells. Row 4 reads 3 0 0 0 across columns 3 to 6 (750 x 4). Row
                        ' 5 reads 2 2 5 0 across columns 2 to 5 with "-" in column 6 (750 x 3
                        ' shifted). Row 6 reads 2 5 5 0 0 across columns 2 to 6, which gives
                        ' 25500.
                        attiva.att_operaz_virgola({"0", "0", "0", "3", "-", "0", "5", "2", "2", "0", "0", "5", "5", "2"}, {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2}, {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6}, {9}, New Object() {"Scrivi il risultato"}, New Integer(0) {}, 8, 7, 1)
                End Select
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
            Return


        End If
        If CurrentExercise = 6 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' 56 cells is the full 8 by 7 grid from step 5.
                        For LoopIndex = 1 To 56
                            op_t(LoopIndex).visible = False
                        Next
                        For LoopIndex = 1 To 4
                            LineLabels(LoopIndex).visible = False
                        Next
                        For LoopIndex = 1 To 4
                            LineLabels(LoopIndex).tag = ""
                        Next
                        MainForm.curs.Visible = False
                        ' Cartellino 2 gets the completed product, since the student entered it
                        ' without the result.
                        t2_t(2).Text = "750 x 34 = 25500"
                        prep_cons.p_cons3("Scrivi nel terzo cartellino bianco la terza operazione (equivalenza) e poi premi 'Invio'.", "", 3)
                        ' The conversion 25500g = 25,5kg turns the total into the unit the answer
                        ' sentence asks for.
                        att_scrivi_etich_mult_t2_3({"25500g=25,5kg", "25500g=25,5kg"}, 3, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)  ' così metto false sul flag_input
            End If
            Return
        End If

        If CurrentExercise = 7 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                        ' Completes the answer sentence with 25,5 and the unit " kg.".
                        vecchie.att_scrivi_etich_mezzo_t("25,5", TableData(4), " kg.", 7, True)
                End Select
            ElseIf sotto_es > 1 Then
                ' As in esercizio01, later passes repeat the first-pass call.
                vecchie.att_scrivi_etich_mezzo_t("25,5", TableData(4), " kg.", 7, True)
            End If
            Return
        End If

        If CurrentExercise = 8 Then
            If sotto_es = 1 Then   ' (x le considerazioni è la prima esecuzione)
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' Step 8 equals eserc(2), so this is the final step of the last problem,
                        ' since ult_eserc is 2.
                        prep_cons.p_cons1("Il problema  è finito, puoi procedere.")
                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
            Return
        End If
        ' ---- è finito !!

    End Sub

    ''' <summary>
    ''' esercizio03 to esercizio12 have empty bodies, and their eserc counts are 0.
    ''' </summary>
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
    ''' Entry point. It prepares the screen when ResultPanel is hidden, and otherwise resets and
    ''' resumes the current step through ritorno.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                ' n_intervento is set back to 0 here, before scarica_tutto runs and before ritorno
                ' dispatches.
                n_intervento = 0

                Game.scarica_tutto()
                ritorno()
        End Select
    End Sub

    '--------------------------------------------------------------------
    ' ### 13-12--2005 ### PREPARAZIONE ### DI   ## INTERVENTO
    Public Sub prep_int()

        ' Each eserc entry is the step count of one problem. 10 and 8 equal the number of
        ' CurrentExercise blocks in esercizio01 and esercizio02.
        eserc(1) = 10  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(2) = 8  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(3) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(4) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(5) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(6) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(7) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(8) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(9) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(10) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(11) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        eserc(12) = 0  ' numero di sottoes di questo eserc, qui va modificato ###
        ' Only problems 1 and 2 are run, so esercx should stay within 1 to 2.
        ult_eserc = 2  ' numero di eserc da fare in questo intervento ###

        ' Starts at problem 1; ritorno dispatches on this value.
        esercx = 1   ' numero di questo esercizio del       int
        CurrentExercise = 1 ' numero dell' esercizio corrente inizilaizzo qui almeno la prima volta
        ' Starting at 1 makes the first dispatch take the sotto_es = 1 branch, which builds the
        ' screen. Any larger value would only re-arm input on a screen that was never drawn.
        sotto_es = 1 ' numerazione dei sottoeserc, fondamentale, deve essere inizializzata !!
        sotto_sotto_es = 1 ' la metto per precauzione, non dovrebbe essere usata

        ' NumberCount is reset to 0 before each run of the lesson.
        NumberCount = 0


        ' This runs last, after every counter above has been set.
        ScreenPreparer.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper, so code outside the module can resume the current step through the private
    ''' ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Central dispatcher. It refreshes the remaining-problem counter, then runs the routine for
    ''' esercx, which in turn picks its step from CurrentExercise.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many problems are left after this one: with ult_eserc 2, esercx 1 shows 1 and
        ' esercx 2 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values outside 1 to 12 match no Case, so nothing runs.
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
