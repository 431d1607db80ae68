''' <summary>
''' Flow for six two-step money problems. Each esercizioNN sub runs one problem, and ritorno picks
''' the sub from esercx. Within a problem, CurrentExercise selects the step (1 to 6) and sotto_es
''' selects the sub-step inside that step.
''' </summary>
Module ExerciseFlow


    ''' <summary>
    ''' Problem "probl_07". Step 1 shows the text and the empty boxes. Steps 2 and 3 ask for the two
    ''' operations. Steps 4 and 5 ask for the two answer sentences. Step 6 closes the problem. The
    ''' first result, 0,4-0,3=0,1, is the price used in the second operation, 0,1x10=1.
    ''' </summary>
    Private Sub esercizio01()
        ' A CurrentExercise outside 1 to 6 matches no Case, so the call does nothing.
        Select Case CurrentExercise
            ' Step 1 only builds the screen for the problem: the intro prompt, the problem text,
            ' the white boxes, the two answer sentences and the two labels. No entry is set up in
            ' this step, so the first input comes in step 2.
            Case 1
                ' Sub-step 1 builds the step. Any higher sub-step only re-invokes the activator. A
                ' sotto_es of 0 or below matches neither Case and does nothing.
                Select Case sotto_es
                    ' Each step of each problem has this shape. Case 1 holds a setup guarded by
                    ' memorizza, and Case Is > 1 holds a bare activator call. So a new step added
                    ' to any problem needs both branches.
                    Case 1
                        ' The setup runs only when memorizza returns "inizio". With any other
                        ' result, sub-step 1 shows nothing and activates nothing.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' This p_cons8 call, with identical arguments, opens step 1 of every
                            ' problem from esercizio01 to esercizio06. A change to the intro
                            ' prompt or its layout values has to be made in all six subs.
                            p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per cominciare.", 80, 14, 12, 1, True, "", 3)
                            ' The resource names are numbered six above the sub: esercizio01 loads
                            ' "probl_07", and esercizio06 loads "probl_12".
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_07", "f.i.n.e.07")
                            ' The two empty strings and the two values 350 and 400 give two
                            ' entries, the same count as the operations entered in steps 2 and 3
                            ' with indices 1 and 2. This call is identical in all six problems.
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            ' Each sentence ends in " euro." after its gap, the same text passed
                            ' as the third argument of the step 4 and step 5 calls below. The size
                            ' argument is 14 here and in esercizio02 to 04, but 10 in esercizio05
                            ' and 12 in esercizio06.
                            p_t_7({34}, {558}, {1, 1}, {520, 560}, {" Per ogni penna biro guadagna ....... euro.", " In tutto guadagna ....... euro."}, 14, {Color.Yellow})
                            ' The labels read "Operazione" and "Risposta" here. esercizio05 and
                            ' esercizio06 pass the plural forms with the same positions, size and
                            ' colour.
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operazione", "Risposta"}, 10, {Color.LightCyan})
                            ' Steps 1 and 6 call att_niente in both branches, so neither step sets
                            ' up an entry field.
                            attiva.att_niente()
                        End If
                    ' Sub-steps 2 and above skip the memorizza check and draw nothing new. They
                    ' only repeat the att_niente call.
                    Case Is > 1
                        attiva.att_niente()
                End Select

            ' Step 2 collects the first operation. Its result, 0,1, is the first factor in the
            ' step 3 strings, and it is also the expected text of the step 4 answer.
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' This prompt has a parenthesised instruction that the step 3 prompt
                            ' lacks. The step 2 and step 3 prompt texts are the same in all six
                            ' problems, so only the accepted strings change from problem to
                            ' problem.
                            p_cons1("Scrivi nel primo cartellino bianco la prima operazione con il risultato e poi premi 'Invio'(non mettere le marche nell'operazione).")
                            ' Subtraction is not commutative, so only one order is accepted.
                            ' Accepted entries use a decimal comma, "x" for multiplication, no
                            ' spaces and no units. The 1 matches "primo cartellino bianco" in the
                            ' prompt.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,4-0,3=0,1"}, 1, True)

                        End If
                    Case Is > 1
                        ' The accepted answers are passed only in the sub-step 1 call. Later
                        ' sub-steps pass zeros, so a change to the answers belongs in the sub-step
                        ' 1 call.
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            ' Step 3 collects the second operation. Its accepted strings list the step 2 result
            ' first and then the reverse order: 0,1x10=1 and 10x0,1=1 both end in 1.
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'.")
                            ' Multiplication is commutative, so both orders are listed. The 2
                            ' targets the second white box, as the prompt says.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,1x10=1", "10x0,1=1"}, 2, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select

            ' Step 4 asks for the first answer sentence to be completed by typing. The expected
            ' text holds only the number, and the suffix " euro." is passed as a separate
            ' argument.
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' p_cons3 takes a short prompt, a longer instruction and 1. Steps 4
                            ' and 5 pass the same instruction text and differ only in "prima" and
                            ' "seconda" in the first argument, in all six problems.
                            p_cons3("Completa il cartellino con la prima risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' The expected text "0,1" must equal the result of the step 2
                            ' operation, and step 5's "1" must equal the result of step 3. If an
                            ' operation string changes, these answers must change too.
                            ' TableData(1) goes with the first sentence and TableData(2) with the
                            ' second.
                            vecchie.att_scrivi_etich_mezzo_t("0,1", TableData(1), " euro.", 7, True)
                        End If
                    Case Is > 1
                        ' This repeats the sub-step 1 arguments exactly, so any edit has to be
                        ' made in both calls.
                        vecchie.att_scrivi_etich_mezzo_t("0,1", TableData(1), " euro.", 7, True)
                End Select

            ' Step 5 mirrors step 4 for the second sentence. Trace: step 2 gives 0,1, step 3
            ' multiplies it by 10, and 0,1x10=1, so the expected text here is "1".
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            vecchie.att_scrivi_etich_mezzo_t("1", TableData(2), " euro.", 7, True)
                        End If
                    ' Unlike steps 2 and 3, the repeat call passes the full arguments again, so
                    ' "1" and TableData(2) appear twice in this step and must be kept equal.
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("1", TableData(2), " euro.", 7, True)
                End Select

            ' Step 6 ends the problem with a closing prompt. This sub, like the others here, only
            ' reads esercx, CurrentExercise and sotto_es and never changes them, so moving on to
            ' the next step or problem happens outside it.
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' The same closing text is used in step 6 of all six problems.
                            p_cons1("Il problema  è finito, puoi procedere.")
                            ' Calling att_niente here leaves no entry field active while the
                            ' closing prompt is shown.
                            attiva.att_niente()

                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Same six-step layout as esercizio01, for "probl_08". First 4-3=1, then 1x7=7, so the answers
    ''' are "1" and "7".
    ''' </summary>
    Private Sub esercizio02()

        ' Compared with esercizio01, only the resource names, the sentences, the operation strings
        ' and the expected answers change. The calls, positions, sizes and colours are the same.
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per cominciare.", 80, 14, 12, 1, True, "", 3)
                            ' "probl_08" goes with "f.i.n.e.08". The second name ends in the same
                            ' two digits as the first in every problem here.
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_08", "f.i.n.e.08")
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            ' Both sentences end in " euro.", the same suffix passed in the step 4
                            ' and step 5 calls below.
                            p_t_7({34}, {558}, {1, 1}, {520, 560}, {" Il fruttivendolo, per ogni kg guadagna ....... euro.", " Il fruttivendolo guadagna in tutto ....... euro."}, 14, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operazione", "Risposta"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel primo cartellino bianco la prima operazione con il risultato e poi premi 'Invio'(non mettere le marche nell'operazione).")
                            ' Only one order is accepted for the subtraction.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"4-3=1"}, 1, True)

                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'.")
                            ' Both orders of the multiplication are accepted, and both give 7, the
                            ' step 5 answer.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"1x7=7", "7x1=7"}, 2, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la prima risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' The expected "1" is the result of 4-3 in step 2. It is written with
                            ' no decimal part, exactly as in the step 2 operation string and in
                            ' the first factor of the step 3 strings.
                            vecchie.att_scrivi_etich_mezzo_t("1", TableData(1), " euro.", 7, True)


                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("1", TableData(1), " euro.", 7, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "7" is the result of 1x7 from step 3, the value that both accepted
                            ' orders end with.
                            vecchie.att_scrivi_etich_mezzo_t("7", TableData(2), " euro.", 7, True)


                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("7", TableData(2), " euro.", 7, True)
                End Select

            ' As in every problem here, step 6 sets up no entry in either sub-step.
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Il problema  è finito, puoi procedere.")
                            attiva.att_niente()

                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select


        End Select
    End Sub

    ''' <summary>
    ''' Same layout, for "probl_09". First 0,9-0,2=0,7, then 0,7x10=7, so the answers are "0,7" and
    ''' "7".
    ''' </summary>
    Private Sub esercizio03()


        ' Same layout as esercizio01, for "probl_09". The first answer keeps a decimal comma and
        ' the second is a whole number, as in esercizio01.
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per cominciare.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_09", "f.i.n.e.09")
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            ' The two sentences describe a cost rather than a gain. The answers
                            ' are still passed with the same " euro." suffix, which both sentences
                            ' end in.
                            p_t_7({34}, {558}, {1, 1}, {520, 560}, {" La spesa per ogni saponetta è di ....... euro.", " La spesa per 10 saponette è di ....... euro."}, 14, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operazione", "Risposta"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel primo cartellino bianco la prima operazione con il risultato e poi premi 'Invio'(non mettere le marche nell'operazione).")
                            ' Only the order 0,9-0,2 is accepted, because 0,2-0,9 does not give
                            ' 0,7.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,9-0,2=0,7"}, 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'.")
                            ' 0,7 is the step 2 result. Both factor orders give 7, the step 5
                            ' answer.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,7x10=7", "10x0,7=7"}, 2, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la prima risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "0,7" must match the result of the step 2 subtraction.
                            vecchie.att_scrivi_etich_mezzo_t("0,7", TableData(1), " euro.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("0,7", TableData(1), " euro.", 7, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "7" must match the result of 0,7x10 from step 3.
                            vecchie.att_scrivi_etich_mezzo_t("7", TableData(2), " euro.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("7", TableData(2), " euro.", 7, True)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Il problema  è finito, puoi procedere.")
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select


    End Sub

    ''' <summary>
    ''' Same layout, for "probl_10". First 0,8-0,2=0,6, then 0,6x100=60, so the answers are "0,6"
    ''' and "60".
    ''' </summary>
    Private Sub esercizio04()

        ' Same layout as esercizio01, for "probl_10", with a factor of 100 instead of 10 in the
        ' second operation.
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per cominciare.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_10", "f.i.n.e.10")
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            ' The second sentence names 100, the same factor used in the step 3
                            ' operation strings.
                            p_t_7({34}, {558}, {1, 1}, {520, 560}, {" Al gionalaio, un giornale costa ....... euro.", " Al giornalaio, 100 giornali costano ....... euro."}, 14, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operazione", "Risposta"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel primo cartellino bianco la prima operazione con il risultato e poi premi 'Invio'(non mettere le marche nell'operazione).")
                            ' As with the other subtractions, only one order is accepted, because
                            ' 0,2-0,8 does not give 0,6.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,8-0,2=0,6"}, 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'.")
                            ' Trace: 0,6x100 moves the comma two places and gives 60 with no
                            ' decimal part. That form is written in both accepted strings and in
                            ' the step 5 answer.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,6x100=60", "100x0,6=60"}, 2, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la prima risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "0,6" must match the result of the step 2 subtraction.
                            vecchie.att_scrivi_etich_mezzo_t("0,6", TableData(1), " euro.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("0,6", TableData(1), " euro.", 7, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "60" must match the result of 0,6x100 from step 3.
                            vecchie.att_scrivi_etich_mezzo_t("60", TableData(2), " euro.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("60", TableData(2), " euro.", 7, True)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Il problema  è finito, puoi procedere.")
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Same layout, for "probl_11". Here the first operation is an addition: 0,6+0,1=0,7, then
    ''' 0,7x100=70.
    ''' </summary>
    Private Sub esercizio05()

        ' Same layout for "probl_11". It differs from esercizio01 to 04 in adding in step 2, in
        ' the plural labels, and in the smaller sentence size set in step 1.
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per cominciare.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_11", "f.i.n.e.11")
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            ' The first sentence is longer than in the earlier problems, and the
                            ' size argument is 10 here instead of 14.
                            p_t_7({34}, {558}, {1, 1}, {520, 560}, {" Il supermercato deve vendere una bottiglia di acqua minerale a ....... euro.", " Dalla vendita di 100 bottiglie si ricavano ....... euro."}, 10, {Color.Yellow})
                            ' The labels are plural here, as in esercizio06, while the other calls
                            ' in step 1 keep the esercizio01 arguments.
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operazioni", "Risposte"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel primo cartellino bianco la prima operazione con il risultato e poi premi 'Invio'(non mettere le marche nell'operazione).")
                            ' Addition is commutative, so both orders of the first operation are
                            ' accepted, unlike the subtractions in the earlier problems.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,6+0,1=0,7", "0,1+0,6=0,7"}, 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'.")
                            ' Trace: 0,7 from step 2 times 100 gives 70. Both factor orders are
                            ' listed, and both end in the step 5 answer.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,7x100=70", "100x0,7=70"}, 2, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la prima risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "0,7" is the sum from step 2 and also the first factor in the step 3
                            ' strings.
                            vecchie.att_scrivi_etich_mezzo_t("0,7", TableData(1), " euro.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("0,7", TableData(1), " euro.", 7, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "70" must match the result of the step 3 multiplication.
                            vecchie.att_scrivi_etich_mezzo_t("70", TableData(2), " euro.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("70", TableData(2), " euro.", 7, True)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Il problema  è finito, puoi procedere.")
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same layout, for "probl_12". First 1,8+0,2=2, then 2x4=8, so the answers are "2" and "8".
    ''' </summary>
    Private Sub esercizio06()
        ' Same layout for "probl_12". Its first sentence is the only one whose suffix is not "
        ' euro.". Its first result has no decimal part even though both addends have one.
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per cominciare.", 80, 14, 12, 1, True, "", 3)
                            p_rtb2(120, 560, 0, 80, Color.Yellow, "probl_12", "f.i.n.e.12")
                            p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                            ' The size argument is 12 here. The first sentence ends in " euro
                            ' l'hg.", which the step 4 call repeats as its suffix, and the second
                            ' ends in " euro.".
                            p_t_7({34}, {558}, {1, 1}, {520, 560}, {" Il supermercato deve vendere il prosciutto a ....... euro l'hg.", " Dalla vendita di 4 hg di prosciutto si ricavano ....... euro."}, 12, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operazioni", "Risposte"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel primo cartellino bianco la prima operazione con il risultato e poi premi 'Invio'(non mettere le marche nell'operazione).")
                            ' Both addition orders are accepted. The result is written "2", not
                            ' "2,0", so the step 4 answer must also be "2".
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"1,8+0,2=2", "0,2+1,8=2"}, 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'.")
                            ' Trace: 1,8+0,2 gives 2, then 2x4=8. Both factor orders are listed.
                            attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"2x4=8", "4x2=8"}, 2, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3(0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la prima risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' The suffix is " euro l'hg." here, to match the first sentence
                            ' template. The step 5 call keeps " euro.".
                            vecchie.att_scrivi_etich_mezzo_t("2", TableData(1), " euro l'hg.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("2", TableData(1), " euro l'hg.", 7, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Completa il cartellino con la seconda risposta.", "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)
                            ' "8" matches the step 3 result, and " euro." matches the end of the
                            ' second sentence.
                            vecchie.att_scrivi_etich_mezzo_t("8", TableData(2), " euro.", 7, True)

                        End If
                    Case Is > 1
                        vecchie.att_scrivi_etich_mezzo_t("8", TableData(2), " euro.", 7, True)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Il problema  è finito, puoi procedere.")
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' esercizio07 has an empty body. If ritorno dispatches to it, the counter label is still
    ''' written, but no screen is drawn and no entry is activated. prep_int sets eserc(7) to 0
    ''' steps.
    ''' </summary>
    Private Sub esercizio07()

    End Sub

    ''' <summary>
    ''' esercizio08 has an empty body, like esercizio07, and prep_int sets eserc(8) to 0.
    ''' </summary>
    Private Sub esercizio08()

    End Sub

    ''' <summary>
    ''' esercizio09 has an empty body, and eserc(9) is 0.
    ''' </summary>
    Private Sub esercizio09()

    End Sub

    ''' <summary>
    ''' esercizio10 has an empty body, and eserc(10) is 0.
    ''' </summary>
    Private Sub esercizio10()

    End Sub


    ''' <summary>
    ''' esercizio11 has an empty body, and eserc(11) is 0.
    ''' </summary>
    Private Sub esercizio11()

    End Sub

    ''' <summary>
    ''' esercizio12 has an empty body, and eserc(12) is 0. It is the last index ritorno dispatches
    ''' to.
    ''' </summary>
    Private Sub esercizio12()


    End Sub


    ''' <summary>
    ''' Entry point for the screen. If the result panel is hidden, only the screen is prepared. If
    ''' it is visible, the counter is reset and the current step is shown again.
    ''' </summary>
    Public Sub inizio()
        ' interventi iniziali della schermata prima del "preparazione intervento"
        If MainForm.ResultPanel.Visible = False Then
            ' With the result panel hidden, only p_schermo runs. n_intervento is left as it is and
            ' no exercise is dispatched. Because Visible is a Boolean, the two branches cover both
            ' of its values.
            ScreenPreparer.p_schermo()

        ElseIf MainForm.ResultPanel.Visible = True Then
            ' ritorno runs last, so the current exercise is dispatched after n_intervento is
            ' zeroed and scarica_tutto has run.
            n_intervento = 0
            ' scarica_tutto runs after n_intervento is zeroed and before ritorno, so its effects
            ' happen before the current step is drawn again.
            scarica_tutto()
            ' Nothing in this sub resets esercx, CurrentExercise or sotto_es, so ritorno
            ' dispatches with the values they hold after scarica_tutto has run.
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Starts a new session. It fills the step table, sets the last problem and the first problem,
    ''' resets the step, the sub-step and the counters, and only then calls prep_intervento, so that
    ''' call runs with these initial values in place.
    ''' </summary>
    Public Sub prep_int()

        ' eserc(n) equals the number of steps esercizio n handles: esercizio01 to 06 each cover
        ' CurrentExercise 1 to 6.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 6
        eserc(4) = 6
        eserc(5) = 6
        eserc(6) = 6
        ' Indices 7 to 12 get 0 steps, matching esercizio07 to esercizio12, whose bodies are
        ' empty.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the index of the last problem with steps, and esercx starts at the first.
        ' ritorno shows their difference as the count of remaining problems.
        ult_eserc = 6
        esercx = 1

        ' Step, sub-step and counters all restart at their first value, so a new session begins at
        ' step 1, sub-step 1 of problem 1.
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ' prep_intervento is called last, after every value above has been set.
        ScreenPreparer.prep_intervento()


    End Sub
    ''' <summary>
    ''' Public wrapper so the current step can be shown again from outside this module without
    ''' exposing ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        'reset per nuovo intervento 
        ritorno()

    End Sub

    ''' <summary>
    ''' Writes the remaining-problems counter, then dispatches to the sub for esercx. That sub picks
    ''' its own step from CurrentExercise and sotto_es. Because the label is written before the
    ''' dispatch, it is updated even when the chosen sub does nothing. Trace: with ult_eserc = 6 and
    ''' esercx = 4, the label shows 2 and esercizio04 runs.
    ''' </summary>
    Private Sub ritorno()
        ' This shows how many problems remain after the current one. With ult_eserc = 6: at esercx
        ' = 1 it shows 5, and on the last problem it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so only the counter is updated and no
        ' exercise runs.
        Select Case esercx
            ' Case Is = 1 tests the same as Case 1. The twelve cases map esercx n to esercizio n,
            ' one to one.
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
            ' From 7 on, the subs called here have empty bodies, so only conta_es changes.
            Case Is = 7
                esercizio07()
            Case Is = 8
                esercizio08()
            Case Is = 9
                esercizio09()
            Case Is = 10
                esercizio10()
            Case Is = 11
                esercizio11()
            Case Is = 12
                esercizio12()

        End Select


    End Sub

End Module
