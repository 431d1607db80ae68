''' <summary>
''' Runs a lesson of two worded weight problems, each solved in three operations: esercizio01 takes
''' the peas problem through ten items and esercizio02 the honey problem through eight, while
''' esercizio03 to esercizio12 are empty. prep_int sets how many items each exercise has (eserc) and
''' the last exercise (ult_eserc), resets the counters, then calls ScreenPreparer.prep_intervento.
''' ritorno dispatches on esercx, and each exercise sub picks its item by CurrentExercise and its
''' step by sotto_es. On step 1 an item builds its screen only when the control recorded in Game's
''' event memory is "inizio"; later steps only call the item's activator again. Game.Finish advances
''' CurrentExercise and, past eserc(esercx), esercx, so the counts in prep_int must match the item
''' branches.
''' </summary>
Module ExerciseRunner9

    ''' <summary>
    ''' Peas problem: gross 2,1 hg, tare 50 g, 75 tins. The items run 50 g = 0,5 hg, then 2,1 - 0,5
    ''' = 1,6 hg net for one tin, then 1,6 x 75 = 120 hg for all tins, then both answers. Each item
    ''' ends in Return, so only one branch runs per call.
    ''' </summary>
    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                ' The twelfth argument True reads back position 3 of the stored event, the control
                ' written by evento_mouse, so the screen is built only when that control is
                ' "inizio"; any other value matches no Case and nothing is done.
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                        prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_24", "f.i.n.e.24")
                        ' Five texts: three data lines at y 250, 280 and 310 and two answer
                        ' sentences at 540 and 570. The data slots 1 to 3 filled in item 2 and the
                        ' TableData(4) and TableData(5) completed in items 8 and 9 line up with
                        ' them in this order.
                        prep_tx.p_t({28}, {350, 350, 350, 550, 550},
                                    New Object() {"Peso lordo di una scat. di piselli =  ", "Tara di una scat. di piselli = ",
                                                  "Numero di scatolette = ",
                                                  "Il peso netto di una scatoletta di piselli è di ....... hg.",
                                                  "Il peso netto di tutte le scatolette di piselli è di ....... hg."},
                                    {1, 1, 1, 1, 1}, {250, 280, 310, 540, 570}, {Color.Yellow}, {Color.Black},
                                    {New Font("arial", CSng(12 * FontScale), FontStyle.Bold)})
                        ' Three white labels at y 419, 454 and 489; items 3, 4 and 6 fill them
                        ' with the first, second and third operation, picked by the index 1, 2 or
                        ' 3 given to att_scrivi_etich_mult_t2_3.
                        prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                        prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposte"}, 10, {Color.LightCyan})

                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
            Return
        End If

        If CurrentExercise = 2 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                        ' Expected entries for data slots 1 to 3, in the order of the data lines:
                        ' gross weight, tare, number of tins, units typed as shown.
                        att_scrivi_tab_t_3({"2,1hg", "50g", "75"}, {1, 2, 3}, TableData, True)

                End Select
            ElseIf sotto_es > 1 Then
                ' Later steps pass zeros where the first call passed the answers, the slots and
                ' TableData; the step-1 lists are not given again.
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 3 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons1("Scrivi nel cartellino bianco la prima operazione (equivalenza) e poi premi 'Invio'.")
                        ' Label 1 takes the equivalence that puts the tare in hectograms, 50 g =
                        ' 0,5 hg, so that it can be subtracted from 2,1 hg.
                        att_scrivi_etich_mult_t2_3({"50g=0,5hg", "50g=0,5hg"}, 1, True)

                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 4 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                        ' Label 2 takes the subtraction without its result; the form with or
                        ' without a trailing "=" is accepted.
                        att_scrivi_etich_mult_t2_3({"2,1-0,5", "2,1-0,5="}, 2, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 5 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                        ' Grid of 5 by 5 cells of 30 by 30 at 300, 400; 2,1 sits on row 2 and 0,5
                        ' on row 3 in columns 2 and 3, each comma kept with its digit, with "-"
                        ' and "=" in column 4.
                        prep_operaz.p_operaz(300, 400, 30, 30, 5, 5, {"2,", "1", "-", "0,", "5", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 14, 1)
                        ' Expected result on row 4, listed right to left: "6" in column 3, then
                        ' "1" and the comma both in column 2, which reads 1,6. The trailing 5, 5
                        ' repeat the grid size.
                        attiva.att_operaz_virgola({"6", "1", ","}, {3, 2, 2}, {4, 4, 4}, New Integer(0) {}, New Object() {"Scrivi il risultato"}, New Integer(0) {}, 5, 5, 1)
                End Select
            ElseIf sotto_es > 1 Then
                ' As in every other item with an activator, later steps give zeros in place of the
                ' step-1 lists.
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
            Return
        End If
        If CurrentExercise = 6 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' 25 = 5 x 5, the grid of item 5, so this loop hides every op_t cell that
                        ' item used; the two LineLabels are then hidden and their tags emptied.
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
                        ' The subtraction entered in item 4 without its result is shown completed
                        ' in label 2 before label 3 is asked for.
                        t2_t(2).Text = "2,1 - 0,5 = 1,6"
                        prep_cons.p_cons3("Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'.", "", 3)
                        ' Both factor orders, each with or without "=", are accepted for label 3.
                        att_scrivi_etich_mult_t2_3({"1,6x75", "1,6x75=", "75x1,6", "75x1,6="}, 3, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 7 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                        ' Grid of 7 by 7: 1,6 on row 2 and 75 on row 3, both in columns 4 and 5,
                        ' with "x" and "=" in column 6.
                        prep_operaz.p_operaz(340, 280, 30, 30, 7, 7, {"1,", "6", "x", "7", "5", "="}, {4, 5, 6, 4, 5, 6}, {2, 2, 2, 3, 3, 3}, {4, 2}, {4, 6}, {3, 4}, 14, 1)
                        ' Rows 4 to 6 hold the long multiplication, listed right to left: 80 (16 x
                        ' 5) on row 4; on row 5 a "-" in column 5, then 112 (16 x 7) one column
                        ' left; on row 6 the sum 1200 with the comma in column 4, read as 120,0.
                        attiva.att_operaz_virgola({"0", "8", "-", "2", "1", "1", "0", "0", "2", "1", ","}, {5, 4, 5, 4, 3, 2, 5, 4, 3, 2, 4}, {4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}, {6}, New Object() {"Scrivi il risultato"}, New Integer(0) {}, 7, 7, 1)
                End Select
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
            Return
        End If
        If CurrentExercise = 8 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' 49 = 7 x 7, the grid of item 7.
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
                        ' Label 3 now shows the multiplication with its result.
                        t2_t(3).Text = "1,6 x 75 = 120"
                        prep_cons.p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                        ' The pupil completes answer sentence TableData(4) with 1,6 and the suffix
                        ' " hg."; unlike other items, the later-step branch below repeats the same
                        ' arguments, True included.
                        vecchie.att_scrivi_etich_mezzo_t("1,6", TableData(4), " hg.", 7, True)
                End Select
            ElseIf sotto_es > 1 Then
                vecchie.att_scrivi_etich_mezzo_t("1,6", TableData(4), " hg.", 7, True)
            End If
            Return
        End If
        If CurrentExercise = 9 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                        ' Second answer: 120 hg into TableData(5). The explanation text is passed
                        ' directly instead of a shared variable.
                        vecchie.att_scrivi_etich_mezzo_t("120", TableData(5), " hg.", 7, True)
                End Select
            ElseIf sotto_es > 1 Then
                vecchie.att_scrivi_etich_mezzo_t("120", TableData(5), " hg.", 7, True)
            End If
            Return
        End If
        If CurrentExercise = 10 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' Last of the ten items, matching eserc(1) = 10; after it, Finish moves to
                        ' esercizio02.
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
    ''' Honey problem: 24 jars, net 400 g, tare 200 g. The order differs from esercizio01: first the
    ''' sum 400 + 200 = 600 g for one jar, then 600 x 24 = 14400 g, then the equivalence 14400 g =
    ''' 14,4 kg, with one answer sentence.
    ''' </summary>
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                        prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_25", "f.i.n.e.25")
                        ' Four texts: three data lines and a single answer sentence, so only
                        ' TableData(4) is completed, in item 7.
                        prep_tx.p_t({28}, {350, 350, 350, 550},
                                    New Object() {"Vasetti di miele =  ", "Peso netto di un vasetto di miele = ", "Tara di un vasetto di miele = ",
                                                  "24 vasetti di miele pesano ....... kg."},
                                    {1, 1, 1, 1}, {250, 280, 310, 540}, {Color.Yellow}, {Color.Black},
                                    {New Font("arial", CSng(12 * FontScale), FontStyle.Bold)})
                        prep_tx.p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                        prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})

                        att_niente()
                End Select
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
            Return
        End If

        If CurrentExercise = 2 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                        ' Order of the data lines: jar count, net weight, tare.
                        att_scrivi_tab_t_3({"24", "400g", "200g"}, {1, 2, 3}, TableData, True)

                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 3 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons1("Scrivi nel cartellino bianco la prima operazione con il risultato e poi premi 'Invio'.")
                        ' Unlike the first operation of esercizio01, this one is written with its
                        ' result; both addend orders are accepted.
                        att_scrivi_etich_mult_t2_3({"400+200=600", "200+400=600"}, 1, True)

                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 4 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                        att_scrivi_etich_mult_t2_3({"600x24", "600x24=", "24x600", "24x600="}, 2, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 5 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                        ' Grid sized 8 and 7: 600 on row 2 in columns 4 to 6 with "x" in column 7,
                        ' and 24 on row 3 in columns 5 and 6 with "=" in column 7.
                        prep_operaz.p_operaz(310, 320, 30, 30, 8, 7, {"6", "0", "0", "x", "2", "4", "="}, {4, 5, 6, 7, 5, 6, 7}, {2, 2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {4, 5}, 14, 1)
                        ' Right to left: 2400 (600 x 4) on row 4 in columns 6 to 3; row 5 starts
                        ' with "-" in column 6, then 1200 (600 x 2) one column left; row 6 holds
                        ' the sum 14400 in columns 6 to 2.
                        attiva.att_operaz_virgola({"0", "0", "4", "2", "-", "0", "0", "2", "1", "0", "0", "4", "4", "1"}, {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2}, {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6}, {9}, New Object() {"Scrivi il risultato"}, New Integer(0) {}, 8, 7, 1)
                End Select
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
            Return

        End If
        If CurrentExercise = 6 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' 56 = 8 x 7 cells from item 5; here four LineLabels are hidden and
                        ' cleared, against two in esercizio01.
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
                        ' Label 2 shows the multiplication completed before the equivalence goes
                        ' into label 3.
                        t2_t(2).Text = "600 x 24 = 14400"
                        prep_cons.p_cons3("Scrivi nel terzo cartellino bianco la terza operazione (equivalenza) e poi premi 'Invio'.", "", 3)
                        att_scrivi_etich_mult_t2_3({"14400g=14,4kg", "14400g=14,4kg"}, 3, True)
                End Select
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_3(0, 0, 0)
            End If
            Return
        End If

        If CurrentExercise = 7 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        prep_cons.p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                        ' The pupil completes TableData(4) with 14,4 and the suffix " kg.", with
                        ' the same arguments again on later steps.
                        vecchie.att_scrivi_etich_mezzo_t("14,4", TableData(4), " kg.", 7, True)
                End Select
            ElseIf sotto_es > 1 Then
                vecchie.att_scrivi_etich_mezzo_t("14,4", TableData(4), " kg.", 7, True)
            End If
            Return
        End If

        If CurrentExercise = 8 Then
            If sotto_es = 1 Then
                Select Case Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Case "inizio"
                        ' Eighth and last item, matching eserc(2) = 8; since ult_eserc is 2,
                        ' Finish then ends the lesson.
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
    ''' Empty: with eserc(3) to eserc(12) at 0 and ult_eserc at 2, Finish ends the lesson before
    ''' esercx reaches 3.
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
    ''' With the result panel hidden the screen is prepared by ScreenPreparer.p_schermo. With it
    ''' shown, n_intervento is reset and Game.scarica_tutto clears the controls, the event memory
    ''' and the panel before ritorno dispatches again; since the memory is emptied, a step-1 item
    ''' then finds no "inizio" recorded.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                n_intervento = 0

                Game.scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' eserc(k) is the number of items of exercise k; 10 and 8 match the CurrentExercise branches
    ''' of esercizio01 and esercizio02. Finish compares CurrentExercise with it and ends the lesson
    ''' once esercx passes ult_eserc.
    ''' </summary>
    Public Sub prep_int()

        eserc(1) = 10
        eserc(2) = 8
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 2

        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1

        NumberCount = 0

        ScreenPreparer.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Exercises left after the current one: with ult_eserc 2 it shows 1 during esercizio01 and
        ' 0 during esercizio02.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values of esercx outside 1 to 12 match no Case and nothing runs.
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
