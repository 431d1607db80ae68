''' <summary>
''' Builds and runs a fixed series of division exercises on keeping the quotient when both terms are
''' multiplied or divided by the same number. prep_int fills eserc with each exercise's step count,
''' sets ult_eserc and resets esercx, CurrentExercise, sotto_es and sotto_sotto_es to 1, then hands
''' over to ScreenPreparer.prep_intervento. ritorno uses esercx to pick one esercizioNN routine, and
''' each routine branches on the shared CurrentExercise and sotto_es, which no routine here changes.
''' A screen is built only on the first sub-step and only when memorizza returns "inizio"; later
''' sub-steps re-invoke the answer routine with zero arguments.
''' </summary>
Module ExerciseScreen

    ''' <summary>
    ''' Exercise 1 has three CurrentExercise steps, matching eserc(1) = 3: rewrite four divisions
    ''' with both terms doubled, then give every quotient, then pick the conclusion.
    ''' </summary>
    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                ' Only the twelfth argument is set. The screen is built only when memorizza
                ' answers "inizio", so any other reply leaves the step untouched.
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Riscrivi nella colonna di destra le divisioni della colonna di sinistra moltiplicando per due i termini della divisione come vedi nell'esempio della prima riga.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    ' The ten strings fill the cells in pairs, left then right. The first pair,
                    ' 4:2= and 8:4=, is the worked example, and the empty entries at positions 4,
                    ' 6, 8 and 10 are the cells left to fill.
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {150}, calc_posx(100, 200, 5, 2), calc_posy(120, 60, 5, 2), New String() {"4:2=", "8:4=", "6:2=", "", "6:3=", "", "8:4=", "", "9:3=", ""}, 18, New Color() {Color.Yellow})
                    ' Answers and indices are parallel arrays. 12:4= is expected in cell 4, beside
                    ' 6:2= in cell 3, because 6 and 2 doubled give 12 and 4. The same pairing
                    ' holds for 12:6=, 16:8= and 18:6=.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"12:4=", "12:6=", "16:8=", "18:6="}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Past the first sub-step no new content is built; the same routine is called with
                ' zeros in place of the answer and index arrays.
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf CurrentExercise = 2 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' All ten TableData cells, including those written during step 1, are
                    ' recoloured before every one of them becomes an answer cell.
                    For LoopIndex = 1 To 10
                        TableData(LoopIndex).BackColor = Color.Yellow
                    Next
                    prep_cons.p_cons8("Ora metti i risultati alle operazioni di prima.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    ' Each cell expects its own quotient. Cell 3 holds 6:2= and cell 4 holds
                    ' 12:4=, and both expect 3, which makes the unchanged result visible.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"2", "2", "3", "3", "2", "2", "2", "2", "3", "3"}, New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf CurrentExercise = 3 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Moltiplicando per 2 il dividendo e anche il divisore che cosa noti?  Scegli la risposta esatta.", 100, 14, 12, 1, True, "", 1)
                    ' The order of the two strings fixes the numbering that att_risposte_c uses on
                    ' the next line.
                    prep_cb.p_c_6(New Integer() {60}, New Integer() {460}, calc_posx(50, 180, 2, 1), calc_posy(450, 40, 2, 1), 14, New String() {"Noto che i risultati sono rimasti uguali.", "Noto che i risultati sono cambiati."})
                    ' Position 1, the statement that the results stayed the same, is the only
                    ' correct choice.
                    att_risp.att_risposte_c(New Integer() {1}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_c(0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same three-step layout as esercizio01, with both terms multiplied by 3 instead of 2.
    ''' </summary>
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Riscrivi nella colonna di destra le divisioni della colonna di sinistra moltiplicando per 3 tutti e due i termini della divisione come vedi nell'esempio della prima riga.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {180}, calc_posx(100, 200, 5, 2), calc_posy(120, 60, 5, 2), New String() {"4:2=", "12:6=", "6:2=", "", "6:3=", "", "8:1=", "", "9:3=", ""}, 18, New Color() {Color.Yellow})
                    ' For example, cell 7 shows 8:1=, so cell 8 expects 24:3=.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"18:6=", "18:9=", "24:3=", "27:9="}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf CurrentExercise = 2 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    For LoopIndex = 1 To 10
                        TableData(LoopIndex).BackColor = Color.Yellow
                    Next
                    prep_cons.p_cons8("Ora metti i risultati alle operazioni di prima.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    ' Cells 7 and 8 expect 8, since 8:1 and 24:3 both give 8. The other pairs
                    ' repeat the quotients of esercizio01.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"2", "2", "3", "3", "2", "2", "8", "8", "3", "3"}, New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf CurrentExercise = 3 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Rifletti e indica con un clic le affermazioni vere scritte nei pannelli grigi.", 100, 14, 12, 1, True, "", 1)
                    prep_cb.p_c_6(New Integer() {30}, New Integer() {550}, calc_posx(5, 180, 6, 1), calc_posy(410, 30, 6, 1), 10, New Object() {"Moltiplicando per 3, i risultati sono rimasti uguali.", "Moltiplicando per 3,i risultati sono cambiati.", "Se avessi moltiplicato per 4, i risultati sarebbero rimasti uguali.", "Se avessi moltiplicato per 4, i risultati sarebbero cambiati.", "Se avessi moltiplicato per qualsiasi numero, i risultati sarebbero rimasti uguali.", "Se avessi moltiplicato per qualsiasi numero, i risultati non sarebbero rimasti uguali."})
                    ' Three of the six statements are true: positions 1, 3 and 5, each saying the
                    ' results stay the same.
                    att_risp.att_risposte_c(New Integer() {1, 3, 5}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_c(0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reverses the earlier direction: the left column holds the larger divisions and both terms
    ''' are halved, so 12:4= becomes 6:2=.
    ''' </summary>
    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Riscrivi nella colonna di destra le divisioni della colonna di sinistra dividendo per 2 tutti e due i termini della divisione come vedi nell'esempio della prima riga.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {180}, calc_posx(100, 200, 5, 2), calc_posy(120, 60, 5, 2), New String() {"8:4=", "4:2=", "12:4=", "", "12:6=", "", "16:8=", "", "18:6=", ""}, 18, New Color() {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"6:2=", "6:3=", "8:4=", "9:3="}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf CurrentExercise = 2 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    For LoopIndex = 1 To 10
                        TableData(LoopIndex).BackColor = Color.Yellow
                    Next
                    prep_cons.p_cons8("Ora metti i risultati alle operazioni di prima.", 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    ' The expected quotients equal those of esercizio01 because the pairs are the
                    ' same divisions in the opposite order, e.g. 16:8 and 8:4 both give 2.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"2", "2", "3", "3", "2", "2", "2", "2", "3", "3"}, New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        ElseIf CurrentExercise = 3 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Rifletti e indica con un clic le affermazioni vere scritte nei pannelli grigi.", 100, 14, 12, 1, True, "", 1)
                    prep_cb.p_c_6(New Integer() {30}, New Integer() {550}, calc_posx(5, 180, 6, 1), calc_posy(410, 30, 6, 1), 10, New Object() {"Dividendo per 2, i risultati sono rimasti uguali.", "Dividendo per 2, i risultati sono cambiati.", "Se avessi diviso per 4, i risultati sarebbero rimasti uguali.", "Se avessi diviso per 4, i risultati sarebbero cambiati.", "Se avessi diviso per qualsiasi numero, i risultati sarebbero rimasti uguali.", "Se avessi diviso per qualsiasi numero, i risultati non sarebbero rimasti uguali."})
                    ' As in esercizio02, positions 1, 3 and 5 are the true statements.
                    att_risp.att_risposte_c(New Integer() {1, 3, 5}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_c(0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Single step, since eserc(4) = 1: only CurrentExercise 1 has content, and the pupil picks the
    ''' statement of the property seen in the first three exercises.
    ''' </summary>
    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("La caratteristica osservata precedentemente che riguarda le divisioni viene chiamata PROPRIETA' INVARIANTIVA della divisione. Che cosa ci dice questa proprieta? Indica con un clic la risposta esatta scritta nei pannelli grigi.", 120, 14, 12, 1, True, "", 1)
                    prep_cb.p_c_6(New Integer() {100}, New Integer() {550}, calc_posx(5, 180, 2, 1), calc_posy(150, 100, 2, 1), 14, New Object() {"LA PROPRIETA' INVARIANTIVA dice: moltiplicando o dividendo i due termini della divisione per lo stesso numero il risultato non cambia.", "LA PROPRIETA' INVARIANTIVA dice: scambiando di posto i due termini della divisione il risultato non cambia."})
                    ' Choice 1, multiplying or dividing both terms by the same number, is correct;
                    ' choice 2 describes swapping the terms instead.
                    att_risp.att_risposte_c(New Integer() {1}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_c(0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' From here on each exercise has one step, and each answer cell expects the whole rewritten
    ''' division together with its quotient.
    ''' </summary>
    Private Sub esercizio05()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Applicando la proprietà invariantiva moltiplica per 2  tutti e due i termini e scrivi il risultato.", 120, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), New String() {"70:5=", "140:10=14", "125:5=", "", "80:5=", "", "120:5=", "", "325:5", ""}, 18, New Color() {Color.Yellow})
                    ' Doubling both terms turns each divisor 5 into 10, so 125:5= in cell 3
                    ' expects 250:10=25 in cell 4. The example row, 70:5 to 140:10=14, shows the
                    ' expected form.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"250:10=25", "160:10=16", "240:10=24", "650:10=65"}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio06()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Applicando la proprietà invariantiva dividi per 2  tutti e due i termini e scrivi il risultato.", 120, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), New String() {"140:20=", "70:10=7", "300:20=", "", "1000:20=", "", "70:20=", "", "600:20=", ""}, 18, New Color() {Color.Yellow})
                    ' Halving 70:20 in cell 7 gives 35:10, whose quotient is written 3,5. The
                    ' expected strings use a comma as the decimal separator.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"150:10=15", "500:10=50", "35:10=3,5", "300:10=30"}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio07()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Applicando la proprietà invariantiva dividi per 2  tutti e due i termini e scrivi il risultato.", 120, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    ' Each divisor 4 is halved to 2, so 300:4= in cell 3 expects 150:2=75 and
                    ' 100:4= in cell 7 expects 50:2=25.
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), New String() {"140:4=", "70:2=35", "300:4=", "", "1000:4=", "", "100:4=", "", "600:4=", ""}, 18, New Color() {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"150:2=75", "500:2=250", "50:2=25", "300:2=150"}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio08()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Applicando la proprietà invariantiva dividi per 10  tutti e due i termini e scrivi il risultato.", 120, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {150}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), New String() {"1400:100=", "140:10=14", "300:100=", "", "1000:100=", "", "2300:100=", "", "2400:100=", ""}, 18, New Color() {Color.Yellow})
                    ' Dividing both terms by 10 turns divisor 100 into 10, so 300:100= in cell 3
                    ' expects 30:10=3.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"30:10=3", "100:10=10", "230:10=23", "240:10=24"}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio09()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Applicando la proprietà invariantiva dividi per 10  tutti e due i termini e scrivi il risultato.", 120, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {180}, calc_posx(50, 200, 5, 2), calc_posy(140, 60, 5, 2), New String() {"1450:100=", "145:10=14,5", "350:100=", "", "1230:100=", "", "2310:100=", "", "2460:100=", ""}, 18, New Color() {Color.Yellow})
                    ' The quotients here are not whole. 350:100 becomes 35:10=3,5, and 1230:100
                    ' becomes 123:10=12,3.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"35:10=3,5", "123:10=12,3", "231:10=23,1", "246:10=24,6"}, New Integer() {4, 6, 8, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the earlier grids, cells 2 to 10 already show a full division, and only the quotient
    ''' is expected.
    ''' </summary>
    Private Sub esercizio10()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Per dividere un qualsiasi numero per 100 basta quindi dividerlo per 10 due volte consecutive. Esegui direttamente le seguenti divisioni.", 120, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {210}, calc_posx(50, 230, 5, 2), calc_posy(140, 60, 5, 2), New String() {"34500:100=345", "2400:100=", "4500:100=", "2300:100=", "1450:100=", "150:100=", "260:100=", "5550:100=", "480:100=", "3470:100="}, 18, New Color() {Color.Yellow})
                    ' Nine answers cover cells 2 to 10. Cell 1 holds the worked example
                    ' 34500:100=345 and gets no answer. For instance, 1450 divided by 10 twice
                    ' gives 145 and then 14,5.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"24", "45", "23", "14,5", "1,5", "2,6", "55,5", "4,8", "34,7"}, New Integer() {2, 3, 4, 5, 6, 7, 8, 9, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio11()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Per dividere un qualsiasi numero per 100 basta quindi dividerlo per 10 due volte consecutive. Esegui direttamente le seguenti divisioni.", 120, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    ' Dividends now include decimals and values below 100, which is why the
                    ' results below gain leading zeros.
                    prep_tx.p_t_7(New Integer() {40}, New Integer() {220}, calc_posx(50, 240, 5, 2), calc_posy(140, 60, 5, 2), New String() {"345:100=3,45", "2456:100=", "4527:100=", "234,5:100=", "145,6:100=", "15,45:100=", "15:100=", "5,5:100=", "7:100=", "0,5:100="}, 18, New Color() {Color.Yellow})
                    ' For example, 0,5:100 in cell 10 gives 0,05 after the first division by 10
                    ' and 0,005 after the second; 7:100 gives 0,07.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3(New String() {"24,56", "45,27", "2,345", "1,456", "0,1545", "0,15", "0,055", "0,07", "0,005"}, New Integer() {2, 3, 4, 5, 6, 7, 8, 9, 10}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio12()
    End Sub
    ''' <summary>
    ''' When ResultPanel is showing, n_intervento is reset, scarica_tutto is called and the current
    ''' exercise is rebuilt through ritorno. Otherwise ScreenPreparer.p_schermo runs instead.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        Else
            ScreenPreparer.p_schermo()
        End If
    End Sub
    ''' <summary>
    ''' eserc(n) holds how many CurrentExercise steps exercise n has. It is 3 for the first three,
    ''' whose routines branch on CurrentExercise 1 to 3, and 1 for exercises 4 to 11.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 3
        eserc(2) = 3
        eserc(3) = 3
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 0
        ' ult_eserc is 11, the last index in eserc with a nonzero step count, and ritorno uses it
        ' for the remaining-exercises counter.
        ult_eserc = 11
        ' Every position counter restarts at its first value before prep_intervento runs, so the
        ' sequence begins at esercizio01, step 1, sub-step 1.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry that lets callers outside this module reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises follow the current one: 11 - 1 = 10 on the first exercise and
        ' 11 - 11 = 0 on the last.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing is built.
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
